/*
 * Builds remark records that pair a code and name with a memo, loads them from the [Tks] table
 * ordered by [CODEINDEX], and finds them by code. Get needs the memo list loaded first through
 * cs3_Motive, because each row's MotiveCode is resolved against it via the mv helper. Every record
 * is made by the three-argument Set, which gives it its own copy of the memo and an empty d list.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>特記クラス</summary>
  public class cs3_Tks {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();
    /// <summary>
    /// Set uses this to copy memos, and Get uses it to resolve memo codes.
    /// </summary>
    private cs3_Motive mv = new cs3_Motive();

    #endregion

    #region 特記構造体定義
    /// <summary>特記構造体</summary>
    /// <returns>特記</returns>
    public class Tks {
      /// <summary>特記コード</summary>
      public string code { get; set; }
      /// <summary>特記名称</summary>
      public string name { get; set; }
      /// <summary>メモ</summary>
      public cs3_Motive.Motive motive { get; set; }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region 特記構造体定義
    /// <summary>特記Set</summary>
    /// <param name="code">特記コード</param>
    /// <param name="name">特記名称</param>
    /// <param name="motive">メモ</param>
    /// <returns>特記</returns>
    public Tks Set(
      string code, string name,
      cs3_Motive.Motive motive) {
        // mv.Set copies the memo's code and name into a new object, so the record does not share
        // the caller's memo. A null memo throws there.
        return new Tks {
          code = code,
          name = name,
          motive = this.mv.Set(motive),
          d = new List<cs3_Uri.Sub>()
        };
      }

    /// <summary>特記Set(複製用)</summary>
    /// <param name="d">特記</param>
    /// <returns>特記</returns>
    public Tks Set(Tks d) {
      return this.Set(d.code, d.name, d.motive);
    }

    /// <summary>特記インスタンス</summary>
    /// <returns>特記</returns>
    public Tks Init() {
      return this.Set(
        string.Empty, string.Empty,
        this.mv.Init());
    }
    #endregion

    #region 特記リスト取得
    /// <summary>特記リスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <param name="mvlist">メモリスト</param>
    /// <returns>特記リスト</returns>
    public List<Tks> Get(ProgressBar pb, List<cs3_Motive.Motive> mvlist) {
      var list = new List<Tks>();

      // pb may be null. Otherwise it is hidden and then advanced once per row until Value reaches
      // Maximum.
      if (!(pb is null)) {
        pb.Visible = false;
        pb.Refresh();
      }

      // Any exception ends the load and returns the records read before it.
      try {
        using (var dt = new System.Data.DataTable()) {
          using (var cmd = db.Cn.CreateCommand())
          using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
            cmd.CommandText = "SELECT * FROM [Tks] ORDER BY [CODEINDEX]";
            da.Fill(dt);
            foreach (System.Data.DataRow r in dt.Rows) {
              {
                if (!(pb is null)) {
                  if (pb.Value < pb.Maximum) {
                    pb.Value += 1;
                    pb.Refresh();
                  }
                }
                // A MotiveCode that is not in mvlist yields the empty Init memo rather than
                // failing the row.
                list.Add(this.Set(
                v6.srTrim(r["Code"]),
                v6.srTrim(r["Name"]),
                mv.Find(v6.srTrim(r["MotiveCode"]), mvlist)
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

    #region 特記リスト検索(FindCode)
    /// <summary>特記リスト検索(FindCode)</summary>
    /// <param name="code">特記コード</param>
    /// <param name="d">特記リスト</param>
    /// <returns>特記</returns>
    public Tks Find(string code, List<Tks> d) {
      Tks r = this.Init();

      // The first exact, case-sensitive code match is taken. The listed record itself is returned,
      // or an empty Init record with an empty memo when nothing matches.
      Tks ans = d.FirstOrDefault(x => x.code.Equals(code));
      if (!(ans is null)) {
        r = ans;
      }

      return r;
    }
    #endregion
  }
}
