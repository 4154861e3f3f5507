/*
 * Reads and writes register-system preferences as string values under one key through v6._getini
 * and v6._putini, supplying a default when a value is missing or out of range. The on/off settings
 * store 1 for on and 2 for off. Each comes as a reader, an int getter and a setter that turns any
 * out-of-range value into 1. The class-list helpers turn stored comma-separated text into lists,
 * resolving codes against a class-1 list loaded by the caller, and taxPar maps a date string to a
 * tax multiplier.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>システム設定（レジシステム）クラス</summary>
  public class cs3_System {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>
    /// Every setting below is read and written under this one key.
    /// </summary>
    private string regkey = @"SOFTWARE\MITEBEX\HM6\CUSTOM\CS3PREFERENCE";
    /// <summary>商品区分１</summary>
    private cs3_ItemClass1 ic1 = new cs3_ItemClass1();
    #endregion

    #region 技術区分
    /// <summary>技術区分ゲット</summary>
    /// <returns>num</returns>
    public string GetGijyutuClass() {
      string s = v6._getini(regkey, "GIJYUTSU");
      // An empty stored value falls back to "1".
      if (s.Length == 0) {
        s = "1";
      }

      return s;
    }

    /// <summary>技術区分セット</summary>
    /// <param name="n">技術区分</param>
    public void SetGijyutsuClass(string n) {
      v6._putini(regkey, "GIJYUTSU", n);
    }

    /// <summary>技術区分リストゲット</summary>
    /// <param name="liststr">技術区分</param>
    /// <param name="ic1list">商品区分１リスト</param>
    /// <returns>技術区分リスト</returns>
    public List<cs3_ItemClass1.ItemClass1> GetGijyutsuClassList(
    string liststr, List<cs3_ItemClass1.ItemClass1> ic1list) {
      var list = new List<cs3_ItemClass1.ItemClass1>();

      // Each field is trimmed and resolved, and an unknown code becomes an empty Init entry, so
      // the result has one entry per field. For "1,9" with only code "1" in ic1list, the list
      // holds that entry and one with code "".
      foreach (string s in v6.strSplitCSV(liststr)) {
        list.Add(this.ic1.Find(v6.srTrim(s), ic1list));
      }

      return list;
    }

    /// <summary>該当商品区分１コードがリストに存在すればTRUE</summary>
    /// <param name="code">商品区分１コード</param>
    /// <param name="list">技術区分リスト</param>
    /// <returns>Boolean</returns>
    public bool GetClassEnabled(string code, List<cs3_ItemClass1.ItemClass1> list) {
      // Returns true when any entry has exactly this code. The empty code also matches the
      // placeholders left by unknown codes.
      return list.Where(x => x.code.Equals(code)).ToList().Count > 0;
    }
    #endregion

    #region 店頭区分
    /// <summary>店頭区分ゲット</summary>
    /// <returns>num</returns>
    public string GetTenpanClass() {
      string s = v6._getini(regkey, "TENPAN");
      // The default here is "2", unlike the "1" used for the technical class.
      if (s.Length == 0) {
        s = "2";
      }

      return s;
    }

    /// <summary>店頭区分セット</summary>
    /// <param name="n">店頭区分</param>
    public void SetTenpanClass(string n) {
      v6._putini(regkey, "TENPAN", n);
    }
    #endregion

    #region 種別区分
    /// <summary>種別区分ゲット</summary>
    /// <returns>num</returns>
    public string GetBunruiClass() {
      string s = v6._getini(regkey, "BUNRUI");

      if (s.Length == 0) {
        // This default is used when nothing is stored: a comma-separated list of five entries.
        s = "ｶｯﾄ,ｶﾗｰ,ﾊﾟｰﾏ,ﾄﾘｰﾄ,ｽﾊﾟ";
      }

      return s;
    }

    /// <summary>種別区分セット</summary>
    /// <param name="n">種別区分</param>
    public void SetBunruiClass(string n) {
      v6._putini(regkey, "BUNRUI", n);
    }

    /// <summary>種別区分リストゲット</summary>
    /// <returns>技術区分リスト</returns>
    public List<string> GetBunruiClassList() {
      var list = new List<string>();

      foreach (string s in v6.strSplitCSV(this.GetBunruiClass())) {
        // Empty fields are dropped and 他 is always appended last, so "a,,b" yields a, b, 他.
        if (s.Length > 0) {
          list.Add(s);
        }
      }

      list.Add("他");

      return list;
    }
    #endregion

    #region 商品カテゴリーモード
    /// <summary>商品カテゴリーモード ON</summary>
    /// <returns>True=商品カテゴリーモード ON, False=商品カテゴリーモード OFF</returns>
    public bool ItemCategoryMode() {
      bool r = true;
      // Only a stored 2 turns the mode off; a missing value or any other value leaves it on.
      if (v6.intValue(this.v6._getini(regkey, "ITEMCATEGORYMODE")) == 2) {
        r = false;
      }

      return r;
    }

    /// <summary>数字返還</summary>
    /// <returns>1=TRUE, 2=FALSE</returns>
    public int GetItemCategoryModeInt() {
      int r = 2;
      if (this.ItemCategoryMode()) {
        r = 1;
      }

      return r;
    }

    /// <summary>数字で設定ON=1,OFF=2</summary>
    /// <param name="value">ON=1,OFF=2</param>
    public void SetItemCategoryModeInt(int value) {
      // Values outside 1..2 are stored as 1, which turns the mode on.
      if (value < 1 || value > 2) {
        value = 1;
      }

      this.v6._putini(regkey, "ITEMCATEGORYMODE", value.ToString());
    }
    #endregion

    #region 消費税モード
    /// <summary>消費税モード TAXMODE</summary>
    public enum TAXMODE {
      /// <summary>TAXMODE NUKI</summary>
      NUKI = 1,
      /// <summary>TAXMODE KOMI</summary>
      KOMI = 2
    };

    /// <summary>消費税モード</summary>
    /// <returns>TAXMODE</returns>
    public TAXMODE TaxMode() {
      TAXMODE r = TAXMODE.NUKI;
      // Only a stored 2 selects KOMI; anything else, including no value, gives NUKI.
      if (v6.intValue(this.v6._getini(regkey, "TAXMODE")) == (int)TAXMODE.KOMI) {
        r = TAXMODE.KOMI;
      }

      return r;
    }

    /// <summary>数字返還</summary>
    /// <returns>1=NUKI, 2=KOMI</returns>
    public int GetTaxModeInt() {
      int r = (int)TAXMODE.NUKI;
      if (this.TaxMode() == TAXMODE.KOMI) {
        r = (int)TAXMODE.KOMI;
      }

      return r;
    }

    /// <summary>数字で設定NUKI=1,KOMI=2</summary>
    /// <param name="value">NUKI=1,KOMI=2</param>
    public void SetTaxModeInt(int value) {
      // Out-of-range values are stored as 1, which is NUKI.
      if (value < 1 || value > 2) {
        value = 1;
      }

      this.v6._putini(regkey, "TAXMODE", value.ToString());
    }
    #endregion

    #region 値引きモード
    /// <summary>値引きモード ON</summary>
    /// <returns>True=値引きモード ON, False=値引きモード OFF</returns>
    public bool NebikiMode() {
      bool r = true;
      // As with the category mode, a stored 2 is the only way to switch this off.
      if (v6.intValue(this.v6._getini(regkey, "NEBIKIMODE")) == 2) {
        r = false;
      }

      return r;
    }

    /// <summary>数字返還</summary>
    /// <returns>1=TRUE, 2=FALSE</returns>
    public int GetNebikiModeInt() {
      int r = 2;
      if (this.NebikiMode()) {
        r = 1;
      }

      return r;
    }

    /// <summary>数字で設定ON=1,OFF=2</summary>
    /// <param name="value">ON=1,OFF=2</param>
    public void SetNebikiModeInt(int value) {
      if (value < 1 || value > 2) {
        value = 1;
      }

      this.v6._putini(regkey, "NEBIKIMODE", value.ToString());
    }
    #endregion

    #region 消費税分
    /// <summary>消費税分</summary>
    /// <param name="date">YYYY/MM/DD</param>
    /// <returns>decimal</returns>
    public decimal taxPar(string date) {
      decimal r = 5.0m;

      // Plain string comparison, which is correct only for zero-padded "YYYY/MM/DD". From
      // "2019/10/01" on, the rate is 10, from "2014/04/01" on 8, before that 5.
      if (date.CompareTo("2014/04/01") >= 0) {
        r = 8.0m;
      }

      if (date.CompareTo("2019/10/01") >= 0) {
        r = 10.0m;
      }

      // The result is a multiplier, not a percentage. For "2015/01/01", r is 8, giving (100 + 8) /
      // 100 = 1.08.
      return (new decimal(100) + r) / new decimal(100);
    }
    #endregion

    #region 本レジ再計算モード
    /// <summary>本レジ再計算モード ON</summary>
    /// <returns>True=本レジ再計算モード ON, False=本レジ再計算モード OFF</returns>
    public bool RegularMode() {
      bool r = true;
      if (this.v6.intValue(this.v6._getini(regkey, "REGULAR")) == 2) {
        r = false;
      }

      return r;
    }

    /// <summary>数字返還</summary>
    /// <returns>1=TRUE, 2=FALSE</returns>
    public int GetRegularModeInt() {
      // Starts from 1 and becomes 2 only when RegularMode reports off, so it follows the stored
      // 1/2 convention.
      int r = 1;
      if (!this.RegularMode()) {
        r = 2;
      }

      return r;
    }

    /// <summary>数字で設定ON=1,OFF=2</summary>
    /// <param name="value">ON=1,OFF=2</param>
    public void SetRegularModeModeInt(int value) {
      if (value < 1 || value > 2) {
        value = 1;
      }

      this.v6._putini(regkey, "REGULAR", value.ToString());
    }
    #endregion

    #region 月締め
    /// <summary>月締め FIRST</summary>
    /// <returns>月合計</returns>
    public int StartMonth() {
      int r = 1;
      // Returns 2 only when 2 is stored, otherwise 1.
      if (v6.intValue(this.v6._getini(regkey, "STARTMONTH")) == 2) {
        r = 2;
      }

      return r;
    }

    /// <summary>月締め GetStartMonth</summary>
    /// <returns>月合計</returns>
    public int GetStartMonth() {
      int r = 2;
      // This is the inverse of StartMonth: a stored 2 gives 1, and anything else gives 2.
      if (v6.intValue(this.v6._getini(regkey, "STARTMONTH")) == 2) {
        r = 1;
      }

      return r;
    }

    /// <summary>数字で設定ON=1,OFF=2</summary>
    /// <param name="value">ON=1,OFF=2</param>
    public void SetStartMonthInt(int value) {
      if (value < 1 || value > 2) {
        value = 1;
      }

      this.v6._putini(regkey, "STARTMONTH", value.ToString());
    }
    #endregion

    #region 期間２
    /// <summary>Period</summary>
    /// <returns>value</returns>
    public int Period() {
      int r = v6.intValue(this.v6._getini(regkey, "PERIOD"));

      // Accepts 3 through 12; anything else, such as 0 or 13, reads as 12.
      if (r < 3 || r > 12) {
        r = 12;
      }

      return r;
    }

    /// <summary>Period変更</summary>
    /// <param name="p">指定期間</param>
    public void SetPeriod(int p) {
      // The same range check applies on write, so an out-of-range period is stored as 12.
      if (p < 3 || p > 12) {
        p = 12;
      }

      v6._putini(regkey, "PERIOD", p.ToString());
    }
    #endregion
  }
}
