// ********************************************************************************
//   スタブ：System.Data.OleDb（Microsoft.Jet.OLEDB.4.0 プロバイダ）の代わり（hm6 用）
//   Mono の System.Data.OleDb は動かず Jet も無いので、hm6 が呼ぶメンバーだけを
//   Mono.Data.Sqlite（SQLite）の上に置く。Windows 以外のビルドだけに含まれる。
//   SYREBEX.MDB は SYREBEX が作る SQLite のファイル（stubs/db/vb/ の VB 版を参照）。
// ********************************************************************************
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public class OleDbConnection : IDisposable
    {
        private string connectionString = "";
        private ConnectionState state = ConnectionState.Closed;
        internal SqliteConnection sq;

        public string ConnectionString
        {
            get { return connectionString; }
            set { connectionString = value ?? ""; }
        }

        public ConnectionState State
        {
            get { return state; }
        }

        //==============================================================================
        // Data Source のファイルを開く。SQLite は中身を読むまで失敗しないので、
        // 見出し（"SQLite format 3"）の無いファイル（Jet の MDB など）はここで撥ねる。
        //==============================================================================
        public void Open()
        {
            if (state == ConnectionState.Open) throw new InvalidOperationException("接続は既に開いています。");
            string path = DataSource(connectionString);
            byte[] head = new byte[16];
            using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            {
                fs.Read(head, 0, 16);
            }
            if (Encoding.ASCII.GetString(head) != "SQLite format 3\0") throw new InvalidOperationException("認識できないデータベース形式です。: " + path);
            SqliteConnectionStringBuilder sb = new SqliteConnectionStringBuilder();
            sb.DataSource = path;
            sq = new SqliteConnection(sb.ToString());
            sq.Open();
            state = ConnectionState.Open;
        }

        public void Close()
        {
            if (sq != null)
            {
                sq.Close();
                sq.Dispose();
                sq = null;
            }
            state = ConnectionState.Closed;
        }

        public void Dispose()
        {
            Close();
        }

        public OleDbCommand CreateCommand()
        {
            return new OleDbCommand(this);
        }

        //==============================================================================
        // 接続文字列（Provider=…;Data Source="…";）から Data Source を取る（\ は / に）
        //==============================================================================
        private static string DataSource(string connStr)
        {
            StringBuilder key = new StringBuilder(), value = new StringBuilder();
            bool inValue = false, inQuote = false;
            string ret = "";
            foreach (char c in connStr + ";")
            {
                if (inQuote)
                {
                    if (c == '"') inQuote = false; else value.Append(c);
                }
                else if (c == '"' && inValue) inQuote = true;
                else if (c == ';')
                {
                    // Only the Data Source key is used, and Provider and every other key are
                    // ignored, whereas the real OleDbConnection uses Provider to choose the OLE DB
                    // provider.
                    if (key.ToString().Replace(" ", "").ToLowerInvariant() == "datasource") ret = value.ToString().Trim().Replace("\\", "/");
                    key.Clear(); value.Clear(); inValue = false;
                }
                else if (c == '=' && !inValue) inValue = true;
                else if (inValue) value.Append(c);
                else key.Append(c);
            }
            return ret;
        }
    }

    public class OleDbCommand : IDisposable
    {
        private OleDbConnection connection;
        private OleDbParameterCollection parameters = new OleDbParameterCollection();
        private string commandText = "";

        internal OleDbCommand(OleDbConnection connection)
        {
            this.connection = connection;
        }

        public string CommandText
        {
            get { return commandText; }
            set { commandText = value; }
        }

        public OleDbParameterCollection Parameters
        {
            get { return parameters; }
        }

        public void Dispose()
        {
        }

        //==============================================================================
        // 値は ? の順に渡す（名前は見ない）
        //==============================================================================
        internal SqliteCommand SqlCommand()
        {
            if (connection == null || connection.sq == null) throw new InvalidOperationException("接続が開いていません。");
            SqliteCommand cm = connection.sq.CreateCommand();
            cm.CommandText = commandText;
            foreach (OleDbParameter p in parameters.list)
            {
                SqliteParameter sp = new SqliteParameter();
                sp.Value = p.Value ?? DBNull.Value;
                cm.Parameters.Add(sp);
            }
            return cm;
        }
    }

    public class OleDbParameter
    {
        public string ParameterName { get; set; }
        public object Value { get; set; }
    }

    public class OleDbParameterCollection
    {
        internal List<OleDbParameter> list = new List<OleDbParameter>();

        public OleDbParameter AddWithValue(string parameterName, object value)
        {
            OleDbParameter p = new OleDbParameter();
            p.ParameterName = parameterName;
            p.Value = value;
            list.Add(p);
            return p;
        }
    }

    public class OleDbDataAdapter : IDisposable
    {
        private OleDbCommand selectCommand;

        public OleDbDataAdapter(OleDbCommand selectCommand)
        {
            this.selectCommand = selectCommand;
        }

        public int Fill(DataTable dataTable)
        {
            int n = 0;
            // Unlike OleDbDataAdapter.Fill in .NET, which opens a closed connection itself and
            // closes it again afterwards, this stub needs the connection to be open already and
            // otherwise throws InvalidOperationException from SqlCommand.
            using (SqliteCommand cm = selectCommand.SqlCommand())
            using (SqliteDataReader rd = cm.ExecuteReader())
            {
                for (int i = 0; i < rd.FieldCount; i++)
                {
                    if (!dataTable.Columns.Contains(rd.GetName(i))) dataTable.Columns.Add(rd.GetName(i), rd.GetFieldType(i));
                }
                while (rd.Read())
                {
                    DataRow dr = dataTable.NewRow();
                    for (int i = 0; i < rd.FieldCount; i++) dr[rd.GetName(i)] = rd.GetValue(i);
                    dataTable.Rows.Add(dr);
                    n++;
                }
            }
            return n;
        }

        public void Dispose()
        {
        }
    }
}
