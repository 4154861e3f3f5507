/*
 * Holds the report window's search conditions and the record types it totals. The start and end
 * dates are stored under one settings group and read back, or worked out from today and the
 * closing day when nothing is stored. Each record type has builders (init creates zeroed values,
 * set makes a fresh copy) and an add that sums a second record into the first. The sortIndex
 * strings order rows in ascending string order, with larger counts first. The db field must be
 * assigned before conditionsInit or conditionsPut is called, since both go through db.V6.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace hm6
{
	public class cs3_wndMainSubClass
	{
		public _020_mdb db;

		#region 検索条件の取得/記憶/画面初期化
		/// <summary>
		/// 条件の初期値を取り込む
		/// </summary>
		/// <param name="staff">スタッフ名</param>
		public CONDITIONS conditionsInit(string staff)
		{
			// The same group string is used again in conditionsPut; the two must match, or the
			// saved dates are never read back.
			string group = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3WNDMAIN";//グループ名

			string date1 = db.V6._getini(group, "DATE1");
			string date2 = db.V6._getini(group, "DATE2");
			string shimebi = db.Shimebi();

			// Only an empty DATE1 starts the fallback. A stored DATE1 with an empty DATE2 is
			// passed on unchanged.
			if (date1.Length == 0)
			{
				date1 = db.V6.timeToDay();

				// If getMonthGatsudo leaves either value at 0, date1 stays today and date2 keeps
				// whatever was read from settings.
				int year = 0;
				int month = 0;
				db.V6.getMonthGatsudo(date1, shimebi, ref year, ref month);
				if (year > 0 && month > 0)
				{
					// Steps back one month from the period that holds today. For example, month 1
					// becomes month 12 and the year drops by one.
					month--;
					if (month < 1)
					{
						month = 12; year--;
					}
					// getMonthDay overwrites both date1 and date2 with that month's range, based
					// on the closing day.
					db.V6.getMonthDay(year, month, shimebi, ref date1, ref date2);
				}
			}

			return conditionsSet(date1, date2, staff);
		}
		/// <summary>
		/// 条件設定
		/// </summary>
		/// <param name="date1">開始日</param>
		/// <param name="date2">終了日</param>
		/// <param name="staff">スタッフ名</param>
		public CONDITIONS conditionsSet(string date1, string date2, string staff)
		{
			CONDITIONS ret;
			ret.date1 = date1;
			ret.date2 = date2;
			ret.staff = staff;
			return ret;
		}
		/// <summary>
		/// 条件記憶
		/// </summary>
		/// <param name="d">条件</param>
		public void conditionsPut(CONDITIONS d)
		{
			// Only the two dates are saved. Staff is not stored, so conditionsInit takes it from
			// the caller each time.
			string group = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3WNDMAIN";//グループ名

			db.V6._putini(group, "DATE1", d.date1);
			db.V6._putini(group, "DATE2", d.date2);
		}

		/// <summary>
		/// CONDITIONS is a value type, so the copy conditionsSet returns can be changed without
		/// affecting the caller's copy.
		/// </summary>
		public struct CONDITIONS
		{
			public string date1;
			public string date2;
			public string staff;
		}
		#endregion

		#region (Type1)部門別集計型
		/// <summary>
		/// The five fixed entries get the labels "**1**" to "**5**", in the order tech, sale, nomi,
		/// newCust and free. Menu entries follow the order of menuList, and dtype1_add depends on
		/// that order.
		/// </summary>
		public DType1 dtype1_init(string code, string name, string sectionCode, List<string> menuList)
		{
			List<DType1Sub> menu = new List<DType1Sub>();
			foreach (string s in menuList)
			{
				menu.Add(dtype1Sub_init(s));
			}

			return dtype1_set(
				code
				, name
				, sectionCode
				, dtype1Sub_init("**1**")
				, dtype1Sub_init("**2**")
				, dtype1Sub_init("**3**")
				, dtype1Sub_init("**4**")
				, dtype1Sub_init("**5**")
				, menu);
		}
		/// <summary>
		/// DType1 and DType1Sub are classes, so this builds new sub objects rather than sharing d's
		/// objects with the result.
		/// </summary>
		public DType1 dtype1_set(DType1 d)
		{
			return dtype1_set(d.code, d.name, d.sectionCode, d.tech, d.sale, d.nomi, d.newCust, d.free
				, d.menu);
		}
		public DType1 dtype1_set(
			string code
			, string name
			, string sectionCode
			, DType1Sub tech
			, DType1Sub sale
			, DType1Sub nomi
			, DType1Sub newCust
			, DType1Sub free
			, List<DType1Sub> menu)
		{
			DType1 ret = new DType1();
			ret.code = code;
			ret.name = name;
			ret.sectionCode = sectionCode;
			ret.tech = dtype1Sub_set(tech);
			ret.sale = dtype1Sub_set(sale);
			ret.nomi = dtype1Sub_set(nomi);
			ret.newCust = dtype1Sub_set(newCust);
			ret.free = dtype1Sub_set(free);
			// Every menu entry is copied too, so a later dtype1_add on the result leaves the
			// source list's entries unchanged.
			ret.menu = new List<DType1Sub>();
			foreach (DType1Sub w in menu)
			{
				ret.menu.Add(dtype1Sub_set(w));
			}
			return ret;
		}
		/// <summary>
		/// Changes d1 and its sub objects in place and returns that same object. Any other
		/// reference to d1 also sees the new totals.
		/// </summary>
		public DType1 dtype1_add(DType1 d1, DType1 d2)
		{
			d1.tech = dtype1Sub_add(d1.tech, d2.tech);
			d1.sale = dtype1Sub_add(d1.sale, d2.sale);
			d1.nomi = dtype1Sub_add(d1.nomi, d2.nomi);
			d1.newCust = dtype1Sub_add(d1.newCust, d2.newCust);
			d1.free = dtype1Sub_add(d1.free, d2.free);
			// Menu entries are matched by position over d1's count, so d2.menu must have at least
			// as many entries, in the same order.
			for (int n = 0; n < d1.menu.Count(); n++)
			{
				d1.menu[n] = dtype1Sub_add(d1.menu[n], d2.menu[n]);
			}
			return d1;
		}

		public DType1Sub dtype1Sub_init(string name)
		{
			return dtype1Sub_set(name, 0, 0, 0);
		}
		public DType1Sub dtype1Sub_set(DType1Sub d)
		{
			return dtype1Sub_set(d.name, d.count, d.amountExcludeTax, d.amountIncludeTax);
		}
		public DType1Sub dtype1Sub_set(
			string name, int count, decimal amountExcludeTax, decimal amountIncludeTax)
		{
			DType1Sub ret = new DType1Sub();
			// The name argument is copied; every DType1Sub built here, and every copy made
			// through dtype1_set, keeps its name, including the "**1**".."**5**" and
			// menu labels passed in.
			ret.name = name;
			ret.count = count;
			ret.amountExcludeTax = amountExcludeTax;
			ret.amountIncludeTax = amountIncludeTax;
			return ret;
		}
		/// <summary>
		/// DType1Sub is a class, so this adds into d1 itself rather than into a copy.
		/// </summary>
		public DType1Sub dtype1Sub_add(DType1Sub d1, DType1Sub d2)
		{
			d1.count += d2.count;
			d1.amountExcludeTax += d2.amountExcludeTax;
			d1.amountIncludeTax += d2.amountIncludeTax;
			return d1;
		}

		/// <summary>
		/// 部門別集計
		/// </summary>
		public class DType1
		{
			public string code { get; set; }
			public string name { get; set; }
			public DType1Sub tech { get; set; }
			public DType1Sub sale { get; set; }
			public DType1Sub nomi { get; set; }
			public DType1Sub newCust { get; set; }
			public DType1Sub free { get; set; }
			public List<DType1Sub> menu { get; set; }
			public string sectionCode { get; set; }

			private double menuCount()
			{
				int ret = 0;
				foreach (DType1Sub d in menu) { ret += d.count; }
				return ret;
			}

			/// <summary>
			/// For example, a tech.count of 5 gives "99999994" and a count of 12 gives "99999987".
			/// The larger count sorts first within the same sectionCode. sectionCode and code must
			/// not be null.
			/// </summary>
			public string sortIndex()
			{
				return sectionCode.PadLeft(10)
					+ ((99999999 - tech.count).ToString("00000000"))
					+ code.PadLeft(10);
			}
		}
		/// <summary>
		/// 部門別集計子
		/// </summary>
		public class DType1Sub
		{
			public string name { get; set; }
			/// <summary>
			/// 数量
			/// </summary>
			public int count { get; set; }
			public decimal amountIncludeTax { get; set; }
			public decimal amountExcludeTax { get; set; }

			/// <summary>
			/// 平均単価(税抜)を算出する
			/// </summary>
			public decimal parAmountExcludeTax()
			{
				decimal ret = 0;
				// A zero count returns 0 instead of dividing. For example, 1000 over 3 gives
				// 333.33, which Math.Floor turns into 333. Negative amounts round downward, so
				// -1000 over 3 gives -334.
				if (count != 0)
				{
					ret = amountExcludeTax / count;
				}

				return Math.Floor(ret);
			}
			/// <summary>
			/// 平均単価(税込)を算出する
			/// </summary>
			public decimal parAmountIncludeTax()
			{
				decimal ret = 0;
				if (count != 0)
				{
					ret = amountIncludeTax / count;
				}

				return Math.Floor(ret);
			}
		}
		#endregion

		#region (Type2)スタッフ別集計
		/// <summary>
		/// The sub entry gets an empty name and zero totals.
		/// </summary>
		public DType2 dtype2_init(string code, string name)
		{
			return dtype2_set(code, name, dtype1Sub_init(""));
		}
		/// <summary>
		/// DType2 is a struct, but c is a class. Plain assignment copies the struct yet shares c,
		/// while dtype2_set builds a new c.
		/// </summary>
		public DType2 dtype2_set(string code, string name, DType1Sub c)
		{
			DType2 ret;
			ret.code = code;
			ret.name = name;
			ret.c = dtype1Sub_set(c);
			return ret;
		}
		public DType2 dtype2_set(DType2 d)
		{
			return dtype2_set(d.code, d.name, d.c);
		}

		/// <summary>
		/// スタッフ別集計
		/// </summary>
		public struct DType2
		{
			public string code;
			public string name;
			public DType1Sub c;

			public string sortIndex()
			{
				// Same ordering as DType1.sortIndex but with no section part: the higher count
				// sorts first, then by code.
				return (99999999 - c.count).ToString("00000000")
					+ code.PadLeft(10);
			}
		}
		#endregion

		#region (Type3)リピート率ランキング型
		public DType3 dtype3_init(string code, string name, string sectionCode, int size)
		{
			// One zeroed array is passed for all six arguments. dtype3_set copies each of them
			// into its own array, so the six do not share storage.
			int[] d = new int[size];
			for (int i = 0; i < size; i++) { d[i] = 0; }

			return dtype3_set(
				code
				, name
				, sectionCode
				, DType3Type.MAIN1
				, sectionCode.PadLeft(10) + "99999999" + code.PadLeft(10)
				, d, d, d, d, d, d);
		}
		public DType3 dtype3_set(DType3 d)
		{
			return dtype3_set(
				d.code
				, d.name
				, d.sectionCode
				, d.type
				, d.sortIndex
				, d.newCount
				, d.newCountResult
				, d.repCount
				, d.repCountResult
				, d.regularCount
				, d.regularCountResult);
		}
		public DType3 dtype3_set(
			string code
			, string name
			, string sectionCode
			, DType3Type type
			, string sortIndex
			, int[] newCount
			, int[] newCountResult
			, int[] repCount
			, int[] repCountResult
			, int[] regularCount
			, int[] regularCountResult)
		{
			DType3 ret = new DType3();
			ret.code = code;
			ret.name = name;
			ret.sectionCode = sectionCode;
			ret.type = type;
			ret.sortIndex = sortIndex;

			// Each array is copied element by element at the input's length. Callers can then
			// change the inputs without touching the result.
			ret.newCount = new int[newCount.Length];
			for (int n = 0; n < newCount.Length; n++) { ret.newCount[n] = newCount[n]; }
			ret.newCountResult = new int[newCountResult.Length];
			for (int n = 0; n < newCountResult.Length; n++) { ret.newCountResult[n] = newCountResult[n]; }

			ret.repCount = new int[repCount.Length];
			for (int n = 0; n < repCount.Length; n++) { ret.repCount[n] = repCount[n]; }
			ret.repCountResult = new int[repCountResult.Length];
			for (int n = 0; n < repCountResult.Length; n++) { ret.repCountResult[n] = repCountResult[n]; }

			ret.regularCount = new int[regularCount.Length];
			for (int n = 0; n < regularCount.Length; n++) { ret.regularCount[n] = regularCount[n]; }
			ret.regularCountResult = new int[regularCountResult.Length];
			for (int n = 0; n < regularCountResult.Length; n++) { ret.regularCountResult[n] = regularCountResult[n]; }

			return ret;
		}
		/// <summary>
		/// DType3 is a struct, but its arrays are references. The sums go into the arrays d1 holds,
		/// which are the same arrays as in the caller's copy. d1's arrays must be at least as long
		/// as d2's.
		/// </summary>
		public DType3 dtype3_add(DType3 d1, DType3 d2)
		{
			for (int i = 0; i < d2.newCount.Length; i++) { d1.newCount[i] += d2.newCount[i]; }
			for (int i = 0; i < d2.newCountResult.Length; i++) { d1.newCountResult[i] += d2.newCountResult[i]; }

			for (int i = 0; i < d2.repCount.Length; i++) { d1.repCount[i] += d2.repCount[i]; }
			for (int i = 0; i < d2.repCountResult.Length; i++) { d1.repCountResult[i] += d2.repCountResult[i]; }

			for (int i = 0; i < d2.regularCount.Length; i++) { d1.regularCount[i] += d2.regularCount[i]; }
			for (int i = 0; i < d2.regularCountResult.Length; i++) { d1.regularCountResult[i] += d2.regularCountResult[i]; }

			return d1;
		}

		/// <summary>
		/// リピート率ランキング
		/// </summary>
		public struct DType3
		{
			public string code;
			public string name;
			public DType3Type type;
			public string sectionCode;
			public string sortIndex;
			public int[] newCount;
			public int[] newCountResult;
			public int[] repCount;
			public int[] repCountResult;
			public int[] regularCount;
			public int[] regularCountResult;

			/// <summary>
			/// Gives the result count as a percentage of the base count at index n. For example, 3
			/// of 8 gives 37.5. A zero base gives 0 rather than dividing, and n must be a valid
			/// index.
			/// </summary>
			public double newRepeat(int n)
			{
				double ret = 0;

				if (newCount[n] != 0)
				{
					ret = ((double)newCountResult[n] / (double)newCount[n]) * 100;
				}

				return ret;
			}
			public double repRepeat(int n)
			{
				double ret = 0;

				if (repCount[n] != 0)
				{
					ret = ((double)repCountResult[n] / (double)repCount[n]) * 100;
				}

				return ret;
			}
			public double regularRepeat(int n)
			{
				double ret = 0;

				if (regularCount[n] != 0)
				{
					ret = ((double)regularCountResult[n] / (double)regularCount[n]) * 100;
				}

				return ret;
			}
		}

		public enum DType3Type
		{
			/// <summary>
			/// NEW is set equal to MAIN1, so the two have the same value and cannot be told apart,
			/// nor both used as case labels in one switch.
			/// </summary>
			MAIN1
			, MAIN2
			, MAIN3
			, SUB1
			, SUB2
			, SUB3
			, NEW = MAIN1 //(新)の行
		}
		#endregion

		#region (Type4)予約前集計
		public DType4 dtype4_init(string name)
		{
			return dtype4_set(name, 0);
		}
		public DType4 dtype4_set(DType4 d)
		{
			return dtype4_set(d.name, d.amount);
		}
		public DType4 dtype4_set(string name, decimal amount)
		{
			DType4 ret;
			ret.name = name;
			ret.amount = amount;
			return ret;
		}
		/// <summary>
		/// DType4 holds only value fields, so d1 is a copy and the caller sees the sum only through
		/// the return value.
		/// </summary>
		public DType4 dtype4_add(DType4 d1, DType4 d2)
		{
			d1.amount += d2.amount;
			return d1;
		}

		/// <summary>
		/// 予約前集計
		/// </summary>
		public struct DType4
		{
			public string name;
			public decimal amount;
		}
		#endregion
	}
}
