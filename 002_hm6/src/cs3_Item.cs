/*
 * Builds item records, each pairing a code and name with its two classification objects, and reads
 * them all from the [Item] table ordered by [CODEINDEX]. Get needs the class-1 and class-2 lists
 * loaded beforehand, because each row's class codes are resolved against those lists through the
 * helpers held in ic1 and ic2. The copy overload, Init and Get all create items through the
 * four-argument Set, so each item gets its own copies of both classification objects and an empty
 * d list. Find returns such a copy rather than the listed instance.
 */
namespace hm6 {
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Windows.Forms;

  /// <summary>商品クラス</summary>
  public class cs3_Item {
    #region member
    /// <summary>code</summary>
    private _900VB6LIKEMODULES._900_VB6Modules v6 = new _900VB6LIKEMODULES._900_VB6Modules();
    /// <summary>mdb</summary>
    private _020_mdb db = _020_mdb.Instance();
    /// <summary>
    /// Set uses these helpers to copy the classification objects, and Get uses them to resolve
    /// class codes.
    /// </summary>
    private cs3_ItemClass1 ic1 = new cs3_ItemClass1();
    private cs3_ItemClass2 ic2 = new cs3_ItemClass2();

    #endregion

    #region 商品構造体定義
    /// <summary>商品構造体</summary>
    /// <returns>商品</returns>
    public class Item {
      /// <summary>商品コード</summary>
      public string code { get; set; }
      /// <summary>商品名称</summary>
      public string name { get; set; }
      /// <summary>メニュー区分１</summary>
      public cs3_ItemClass1.ItemClass1 itemClass1 { get; set; }
      /// <summary>メニュー区分２</summary>
      public cs3_ItemClass2.ItemClass2 itemClass2 { get; set; }

      /// <summary>配列保存用</summary>
      public List<cs3_Uri.Sub> d { get; set; }
    }
    #endregion

    #region 商品構造体定義
    /// <summary>商品Set</summary>
    /// <param name="code">商品コード</param>
    /// <param name="name">商品名称</param>
    /// <param name="itemClass1">商品メニュー区分１</param>
    /// <param name="itemClass2">商品メニュー区分２</param>
    /// <returns>商品</returns>
    public Item Set(
      string code, string name,
      cs3_ItemClass1.ItemClass1 itemClass1, cs3_ItemClass2.ItemClass2 itemClass2) {
        // The classes pass through ic1.Set and ic2.Set, so the item holds new objects with the
        // same code and name and an empty d. A null class argument throws there, because those
        // overloads read its code.
        return new Item {
          code = code,
          name = name,
          itemClass1 = this.ic1.Set(itemClass1),
          itemClass2 = this.ic2.Set(itemClass2),
          d = new List<cs3_Uri.Sub>()
        };
      }

    /// <summary>商品Set(複製用)</summary>
    /// <param name="d">商品</param>
    /// <returns>商品</returns>
    public Item Set(Item d) {
      return this.Set(d.code, d.name, d.itemClass1, d.itemClass2);
    }

    /// <summary>商品インスタンス</summary>
    /// <returns>商品</returns>
    public Item Init() {
      return this.Set(
        string.Empty, string.Empty,
        this.ic1.Init(), this.ic2.Init());
    }
    #endregion

    #region 商品リスト取得
    /// <summary>商品リスト取得</summary>
    /// <param name="pb">ProgressBar</param>
    /// <param name="ic1list">商品区分１リスト</param>
    /// <param name="ic2list">商品区分２リスト</param>
    /// <returns>商品リスト</returns>
    public List<Item> Get(
      ProgressBar pb,
      List<cs3_ItemClass1.ItemClass1> ic1list, List<cs3_ItemClass2.ItemClass2> ic2list) {
        var list = new List<Item>();

        // A null pb is allowed. Otherwise the bar is hidden before loading and then only stepped
        // below, never reset, so the caller sets its Value and Maximum.
        if (!(pb is null)) {
          pb.Visible = false;
          pb.Refresh();
        }

        // Any exception while connecting or reading ends the load, and the items added up to that
        // point are returned.
        try {
          using (var dt = new System.Data.DataTable()) {
            using (var cmd = db.Cn.CreateCommand())
            using (var da = new System.Data.OleDb.OleDbDataAdapter(cmd)) {
              cmd.CommandText = "SELECT * FROM [Item] ORDER BY [CODEINDEX]";
              da.Fill(dt);
              foreach (System.Data.DataRow r in dt.Rows) {
                {
                  if (!(pb is null)) {
                    // Stepping stops at Maximum, so more rows than the bar's range leave it full
                    // instead of throwing.
                    if (pb.Value < pb.Maximum) {
                      pb.Value += 1;
                      pb.Refresh();
                    }
                  }
                  // Class codes missing from ic1list or ic2list resolve to the empty Init objects,
                  // so the row still yields an item.
                  list.Add(this.Set(
                  v6.srTrim(r["Code"]),
                  v6.srTrim(r["Name"]),
                  this.ic1.Find(v6.srTrim(r["ItemClass1Code"]), ic1list),
                  this.ic2.Find(v6.srTrim(r["ItemClass2Code"]), ic2list)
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

    #region 商品リスト検索(FindCode)
    /// <summary>商品リスト検索(FindCode)</summary>
    /// <param name="code">商品コード</param>
    /// <param name="d">商品リスト</param>
    /// <returns>商品</returns>
    public Item Find(string code, List<Item> d) {
      Item r = this.Init();
      // With duplicate codes the first match in list order wins. When none matches, r stays the
      // empty Init item, so the result is never null.
      foreach (Item a in d.Where(x => x.code.Equals(code)).ToList()) {
        // The result is a copy, so changes to its fields do not reach the item in d.
        r = this.Set(a);
        break;
      }

      return r;
    }
    #endregion
  }
}
