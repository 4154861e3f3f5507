/*
 * Reads staff records (code, name and a resign flag) from the [Staff] table ordered by
 * [CODEINDEX], and derives from them a second list with one entry per normalized name. Get2 builds
 * on Get: it normalizes each name through GetName, drops later rows whose normalized name is
 * already taken, and renumbers the kept rows from "1", so its codes differ from the table's. Free
 * classifies a record by markers in its raw name, while GetName strips such markers so that people
 * can be compared. Find works on either list, but only with the codes of that list.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>スタッフクラス</summary>
  public class cs3_Staff {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();

    #endregion

    #region スタッフ構造体定義
    /// <summary>スタッフ構造体</summary>
    /// <returns>スタッフ</returns>
    public class Staff {
      /// <summary>スタッフコード</summary>
      public string code { get; set; }
      /// <summary>スタッフ名称</summary>
      public string name { get; set; }
      /// <summary>退社しているかどうか</summary>
      public int resignInt { get; set; }
      /// <summary>
      /// Only a resignInt of 1 reads as resigned; 2, or any other stored value, reads as not
      /// resigned. Setting the property writes 1 or 2.
      /// </summary>
      public bool resign {
        get {
          return this.resignInt == 1;
        }

        set {
          this.resignInt = value ? 1 : 2;
        }
      }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region スタッフ構造体定義
    /// <summary>スタッフSet</summary>
    /// <param name="code">スタッフコード</param>
    /// <param name="name">スタッフ名称</param>
    /// <param name="resignInt">1=退社</param>
    /// <returns>スタッフ</returns>
    public Staff Set(string code, string name, int resignInt) {
      return new Staff {
        code = code,
        name = name,
        resignInt = resignInt,
        d = new List<cs3_Uri.Sub>()
      };
    }

    /// <summary>スタッフSet(複製用)</summary>
    /// <param name="d">スタッフ</param>
    /// <returns>スタッフ</returns>
    public Staff Set(Staff d) {
      return this.Set(d.code, d.name, d.resignInt);
    }

    /// <summary>スタッフインスタンス</summary>
    /// <returns>スタッフ</returns>
    public Staff Init() {
      // The 2 marks a blank record as not resigned.
      return this.Set(string.Empty, string.Empty, 2);
    }
    #endregion

    #region スタッフリスト取得
    /// <summary>スタッフリスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <returns>スタッフリスト</returns>
    public List<Staff> Get(ProgressBar pb) {
      var list = new List<Staff>();

      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      try {
        using (var dt = new System.Data.DataTable()) {
          using (var cmd = db.Cn.CreateCommand())
          using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
            cmd.CommandText = "SELECT * FROM [Staff] ORDER BY [CODEINDEX]";
            da.Fill(dt);
            foreach (System.Data.DataRow r in dt.Rows) {
              {
                if (!(pb is null)) {
                  if (pb.Value < pb.Maximum) {
                    pb.Value += 1;
                    pb.Refresh();
                  }
                }
                // The Resign column is converted to int through v6, and the resign property treats
                // only 1 as resigned.
                list.Add(this.Set(
                v6.srTrim(r["Code"]),
                v6.srTrim(r["Name"]),
                v6.intValue(v6.srTrim(r["Resign"]))
                ));
              }
            }
          }
        }
      } catch (Exception) {
      }

      return list;
    }
    #endregion

    #region スタッフリスト取得２
    /// <summary>スタッフリスト取得２</summary>
    /// <param name="pb">ProgressBar</param>
    /// <returns>スタッフリスト</returns>
    public List<Staff> Get2(ProgressBar pb) {
      // スタッフ表示状況
      List<Staff> list = new List<Staff>();

      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      // Get hides and steps pb itself, so the bar also moves once per table row here.
      foreach (Staff d in this.Get(pb)) {
        // フラグ無効で追加する
        var addsw = true;

        // 判定対象者名
        var target = this.GetName(d);

        // 重複者はパスする
        foreach (Staff f in list) {
          // 等一者名
          var equal = this.GetName(f);
          // Each row is checked against every kept entry, so the cost grows with the square of the
          // row count.
          if (target.Equals(equal)) {
            addsw = false;
            break;
          }
        }

        if (addsw) {
          // Codes follow the order of first appearance. Names A, B, A give "1" for A and "2" for
          // B, the third row is skipped, and each kept entry keeps its first row's resign value.
          list.Add(this.Set(
            (list.Count() + 1).ToString(),
            target,
            d.resignInt));
        }
      }

      return list;
    }
    #endregion

    #region スタッフリスト検索(FindCode)
    /// <summary>スタッフリスト検索(FindCode)</summary>
    /// <param name="code">スタッフコード</param>
    /// <param name="d">スタッフリスト</param>
    /// <returns>スタッフ</returns>
    public Staff Find(string code, List<Staff> d) {
      Staff r = this.Init();

      // Returns the list's own instance, or the empty Init record (not resigned) when no code
      // matches.
      Staff ans = d.FirstOrDefault(x => x.code.Equals(code));
      if (!(ans is null)) {
        r = ans;
      }

      return r;
    }
    #endregion

    #region フリー判定
    /// <summary>フリー判定</summary>
    /// <param name="d">スタッフ</param>
    /// <returns>True=フリー</returns>
    public bool Free(Staff d) {
      // The two katakana markers are checked on the raw name and the Latin marker in any case, but
      // a name that also contains 指名 never counts as free.
      return (
        d.name.Contains("フリー") ||
        d.name.Contains("ﾌﾘｰ") ||
        d.name.ToUpper().Contains("FREE"))
        && !d.name.Contains("指名");
    }
    #endregion

    #region スタッフ名取得
    /// <summary>スタッフ名取得</summary>
    /// <param name="d">スタッフ</param>
    /// <returns>スタッフ名</returns>
    public string GetName(Staff d) {
      // Replace is case-sensitive and runs after the v6 calls, so only the exact texts ﾌﾘｰ, FREE
      // and 指名 present in that result are removed. This is the key that Get2 compares on.
      return
        v6.cutSpace(v6.vbStrNarrow(v6.srTrim(d.name)))
          .Replace("ﾌﾘｰ", "").Replace("FREE", "").Replace("指名", "");
    }
    #endregion
  }
}
