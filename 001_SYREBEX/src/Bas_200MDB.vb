Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module Bas_200MDB

    ''' <summary>
    ''' Builds SYREBEX.MDB under Cfg.DataPath with every table the program uses, then opens it once as a
    ''' check. Errors are not raised to the caller; every exception is caught inside. 0:成功 -1:失敗
    ''' </summary>
    Function MDB_Create() As Short

        ' Tbl gets a fresh ADOX.Table for each table below and goes to MRComObject after that
        ' table is appended, so Cat is the only COM object kept for the whole run.
        Dim Cat As ADOX.Catalog
        Dim Tbl As ADOX.Table

        ' Declared outside the Try but only used in the final check, after the catalog has been
        ' released.
        Dim cn As New OleDbConnection

        ' The result starts as failure and becomes 0 only at the end of the outer Try, so an error
        ' from Create or from any Append leaves -1 for the caller.
        MDB_Create = -1
        Try
            '2015/09/18 Version定義
            Dim arg01 As String

            ' Engine Type 5 makes Jet write the Jet 4.0 file format. Cfg.DataPath is joined
            ' straight to the file name, so it must end with a path separator. For example,
            ' "C:\Data\" gives C:\Data\SYREBEX.MDB, while "C:\Data" gives C:\DataSYREBEX.MDB. Unlike the
            ' check below, this Data Source is not quoted.
            arg01 = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & Cfg.DataPath & "SYREBEX.MDB; Jet OLEDB:Engine Type= 5"


            Cat = New ADOX.Catalog
            ' Catalog.Create raises an error if SYREBEX.MDB already exists. The outer Catch takes
            ' it, skips every step and leaves -1, so an existing file is never overwritten or extended.
            ' Callers must remove or rename the old file first if a fresh one is wanted.
            Cat.Create(arg01)

            'システム
            Tbl = New ADOX.Table
            ' This and every later name must be distinct. Appending a second table with the same
            ' name fails and ends the run through the outer Catch with -1.
            Tbl.Name = "System"
            ' ParentCatalog is set before any column is added. ADOX needs it set before
            ' provider-specific column properties can be read or written.
            Tbl.ParentCatalog = Cat

            ' Index and Value, like User, Date and Time used as names elsewhere in this file, are
            ' reserved words in Jet SQL. Queries against them need square brackets, for example
            ' SELECT [Value] FROM [System] WHERE [Index] = ...
            tblAppend(Tbl, "Index", 100)
            tblAppend(Tbl, "Value", 100)

            ' A key can only name columns already appended to Tbl, so keys always come after the
            ' columns and before the table itself is appended. The primary key makes Index
            ' required and unique in every row.
            Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")

            ' Each table is written to the file as soon as it is appended. If a later table fails,
            ' the outer Catch ends the run and leaves the earlier tables in the file, with none of
            ' the later ones.
            Cat.Tables.Append(Tbl)

            'このMComObjectは、Interopを相手にしたときのみ
            'ADOを使う場合はすべてのMComObjectが対象
            MRComObject(Tbl)
            Try
                ' Clearing the variable drops this reference before Tbl is reused for the next
                ' table.
                Tbl = Nothing
            Catch ex As Exception

            End Try


            'ユーザー
            Tbl = New ADOX.Table
            Tbl.Name = "User"
            Tbl.ParentCatalog = Cat

            ' LkeyValuePut writes the licence key into Index and the user name into Value, and
            ' gives new rows an empty CLNo; with a width of 20, a longer key cannot be stored.
            tblAppend(Tbl, "Index", 20)
            tblAppend(Tbl, "Value", 200)
            tblAppend(Tbl, "CLNo", 10)

            Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")

            Cat.Tables.Append(Tbl)

            MRComObject(Tbl)
            Try
                Tbl = Nothing
            Catch ex As Exception

            End Try


            'Section
            If 1 = 1 Then
                ' Every "If 1 = 1" block always runs; the If only groups one table's lines. Tbl is
                ' reused for each table, so each block must create a new ADOX.Table before setting
                ' its name.
                Tbl = New ADOX.Table
                Tbl.Name = "Section"
                Tbl.ParentCatalog = Cat

                ' DefaultCode finds this table's default row by testing the 2-character Default
                ' column for the text '1' and sorting by CODEINDEX. Both are text, so the sort
                ' goes by character, and "10" comes before "9".
                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 20)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Default", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)


                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                ' Besides the primary key on Index, Code gets its own unique key. Inserting a
                ' second row with an existing Code fails even when its Index is new. Section,
                ' Staff, Tks, keisyo, Motive, TksClass, ItemClass1, ItemClass2, Item, Unit,
                ' UriClass and SendMailTemplate_Main follow the same pattern.
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'Staff
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Staff"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "SectionCode", 10)
                tblAppend(Tbl, "Resign", 2)
                tblAppend(Tbl, "Default", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'Tks
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Tks"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "KarteCode", 10)
                tblAppend(Tbl, "SectionCode", 10)
                tblAppend(Tbl, "Resign", 2)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "Keisyo", 100)
                tblAppend(Tbl, "Post", 10)
                tblAppend(Tbl, "Addr1", 100)
                tblAppend(Tbl, "Addr2", 100)
                tblAppend(Tbl, "Tel", 50)
                ' Tel, Tel_NumOnly and Tel_Last4 are three separate columns. Nothing in this file
                ' derives one from another, so any writer has to fill all three; the same applies
                ' to the Fax and HandyPhone groups.
                tblAppend(Tbl, "Tel_NumOnly", 50)
                tblAppend(Tbl, "Tel_Last4", 50)
                tblAppend(Tbl, "Fax", 50)
                tblAppend(Tbl, "Fax_NumOnly", 50)
                tblAppend(Tbl, "Fax_Last4", 50)
                tblAppend(Tbl, "HandyPhone", 50)
                tblAppend(Tbl, "HandyPhone_NumOnly", 50)
                tblAppend(Tbl, "HandyPhone_Last4", 50)
                ' The birthday is kept both split into year, month and day and whole in BDay.
                ' Nothing here keeps them in step.
                tblAppend(Tbl, "BDay_Year", 10)
                tblAppend(Tbl, "BDay_Month", 10)
                tblAppend(Tbl, "BDay_Day", 10)
                tblAppend(Tbl, "BDay", 30)
                tblAppend(Tbl, "Sex", 2)
                tblAppend(Tbl, "Mail1", 100)
                tblAppend(Tbl, "Mail1Resign", 2)
                tblAppend(Tbl, "Mail2", 100)
                tblAppend(Tbl, "Mail2Resign", 2)
                tblAppend(Tbl, "StaffCode", 10)
                ' UriCalcMain writes the visit rank ("1" to "5") into Lank1 and the amount rank
                ' ("1" to "10") into Lank2, both taken from TksCalc.
                tblAppend(Tbl, "Lank1", 10)
                tblAppend(Tbl, "Lank2", 10)
                tblAppend(Tbl, "DMResign", 2)
                tblAppend(Tbl, "MotiveCode", 10)
                tblAppend(Tbl, "MotiveMemo", 100)
                tblAppend(Tbl, "Class1Code", 10)
                tblAppend(Tbl, "Class2Code", 10)
                tblAppend(Tbl, "Class3Code", 10)
                tblAppend(Tbl, "PointMode", 2)
                ' Point is text. TksPointAdd reads it through Val, adds the change and writes the
                ' new total back as a string, so a negative balance is stored with a minus sign.
                tblAppend(Tbl, "Point", 10)
                tblAppend(Tbl, "TaxMode", 2)
                ' UriCalcMain rewrites FirstDate through NextWorkTime from the sales slips on
                ' every recalculation, so values put here by other means do not last.
                tblAppend(Tbl, "FirstDate", 30)
                tblAppend(Tbl, "LastDate", 30)
                tblAppend(Tbl, "KikanRaiten", 10)
                tblAppend(Tbl, "TotalRaiten", 10)
                tblAppend(Tbl, "AveDate", 10)
                tblAppend(Tbl, "AveYoubi", 10)
                tblAppend(Tbl, "AveTime", 10)
                tblAppend(Tbl, "AveWorkTime", 10)
                tblAppend(Tbl, "AveTanka", 20)
                tblAppend(Tbl, "TotalKingaku", 20)
                tblAppend(Tbl, "KikanKingaku", 20)

                tblAppend(Tbl, "NextDate", 20)
                tblAppend(Tbl, "NextTime", 20)
                tblAppend(Tbl, "NextWorkTime", 20)

                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "VIEWINDEX", 100)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'TksExtraZALVINIA
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "TksExtraZALVINIA"
                Tbl.ParentCatalog = Cat

                ' TksExtraZALVINIA has no Code column, and its primary key is only on Index.
                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "ex01", 2)
                tblAppend(Tbl, "ex02", 2)
                tblAppend(Tbl, "ex03", 2)
                tblAppend(Tbl, "ex04", 2)
                tblAppend(Tbl, "ex05", 2)
                tblAppend(Tbl, "ex06", 2)
                tblAppend(Tbl, "ex07", 2)
                tblAppend(Tbl, "ex08", 2)
                tblAppend(Tbl, "ex09", 100)
                tblAppend(Tbl, "ex10", 100)
                tblAppend(Tbl, "ex11", 100)
                tblAppend(Tbl, "ex12", 100)
                tblAppend(Tbl, "ex13", 100)
                tblAppend(Tbl, "ex14", 2)
                tblAppend(Tbl, "ex15", 2)
                tblAppend(Tbl, "ex16", 2)
                tblAppend(Tbl, "ex17", 2)
                tblAppend(Tbl, "ex18", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'TksMemo1
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "TksMemo1"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                ' TksCode matches the 10 given to Tks.Code. Nothing links the two tables, so memo
                ' rows stay when their customer is deleted. The same holds for ItemMemo1/2 against
                ' Item.Code and Uri_Memo.IndexCode.
                tblAppend(Tbl, "TksCode", 10)
                tblAppend(Tbl, "Str", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'TksMemo2
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "TksMemo2"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                tblAppend(Tbl, "TksCode", 10)
                tblAppend(Tbl, "Str", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '敬称
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "keisyo"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '申込理由
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Motive"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '得意先分類
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "TksClass"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "Name2", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '品種分類１
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "ItemClass1"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "PointMode", 2)
                tblAppend(Tbl, "TaxMode", 2)
                tblAppend(Tbl, "TaxPar", 10)
                tblAppend(Tbl, "TaxFrac", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)
                tblAppend(Tbl, "WEnabled", 2)
                tblAppend(Tbl, "PEnabled", 2)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '品種分類2
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "ItemClass2"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "ItemClass1Code", 10)
                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "PointMode", 2)
                tblAppend(Tbl, "TaxMode", 2)
                tblAppend(Tbl, "TaxPar", 10)
                tblAppend(Tbl, "TaxFrac", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "VIEWINDEX", 100)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)
                tblAppend(Tbl, "WEnabled", 2)
                tblAppend(Tbl, "PEnabled", 2)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '品種
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Item"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "ItemClass1Code", 10)
                tblAppend(Tbl, "ItemClass2Code", 10)
                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "TaxMode", 2)
                tblAppend(Tbl, "TaxPar", 10)
                tblAppend(Tbl, "TaxFrac", 2)
                tblAppend(Tbl, "NebikiMode", 2)
                tblAppend(Tbl, "Nebiki1", 20)
                tblAppend(Tbl, "Nebiki2", 20)
                tblAppend(Tbl, "Nebiki3", 20)
                tblAppend(Tbl, "Nebiki4", 20)
                tblAppend(Tbl, "Nebiki5", 20)
                tblAppend(Tbl, "Tanka1", 20)
                tblAppend(Tbl, "Tanka2", 20)
                tblAppend(Tbl, "Tanka3", 20)
                tblAppend(Tbl, "Tanka4", 20)
                tblAppend(Tbl, "Tanka5", 20)
                tblAppend(Tbl, "PointMode", 2)
                tblAppend(Tbl, "Point", 10)
                tblAppend(Tbl, "Unit", 10)
                tblAppend(Tbl, "WorkTime", 10)
                tblAppend(Tbl, "ShortName", 100)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "VIEWINDEX", 100)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)
                tblAppend(Tbl, "WEnabled", 2)
                tblAppend(Tbl, "PEnabled", 2)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '品種メモ1
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "ItemMemo1"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                tblAppend(Tbl, "ItemCode", 10)
                tblAppend(Tbl, "Str", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '品種メモ2
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "ItemMemo2"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                tblAppend(Tbl, "ItemCode", 10)
                tblAppend(Tbl, "Str", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '単位
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Unit"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '売上区分
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "UriClass"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Kana", 100)
                tblAppend(Tbl, "Default", 100)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If

            'データ
            '売上メイン
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Uri_Main"
                Tbl.ParentCatalog = Cat

                ' Detail rows in Uri_Sub are found by an Index made of this Index plus eight more
                ' digits, so this width plus eight must fit the 20 given there.
                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
                ' Date is text. TksCalc sorts by it and compares it as text against a yyyy/MM/dd
                ' string, so it keeps date order only when stored in that form.
                tblAppend(Tbl, "Date", 30)
                tblAppend(Tbl, "TksCode", 10)

                tblAppend(Tbl, "SectionCode", 10)
                tblAppend(Tbl, "StaffCode", 10)
                tblAppend(Tbl, "HelpStaff", 50)
                tblAppend(Tbl, "Genkin", 2)

                tblAppend(Tbl, "UriClass", 10)

                tblAppend(Tbl, "WorkTime1_h", 10)
                tblAppend(Tbl, "WorkTime1_m", 10)

                tblAppend(Tbl, "WorkTime2_h", 10)
                tblAppend(Tbl, "WorkTime2_m", 10)

                ' TksCalc averages WorkTime only over slips where it is above zero. It takes the
                ' visit time from WorkTime1_h and WorkTime1_m.
                tblAppend(Tbl, "WorkTime", 10)
                tblAppend(Tbl, "MinTotal", 20)

                tblAppend(Tbl, "Nebiki1", 20)

                ' UriCalcRead treats Total as the amount with tax and subtracts Tax from it to get
                ' the amount without tax.
                tblAppend(Tbl, "Tax", 20)
                tblAppend(Tbl, "Nebiki2", 20)
                tblAppend(Tbl, "Total", 20)
                tblAppend(Tbl, "Point", 10)
                tblAppend(Tbl, "Pos", 2)

                tblAppend(Tbl, "Azukari", 20)
                tblAppend(Tbl, "Tsurisen", 20)

                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                ' Uri_Main has a Code column but no unique key on it. Duplicate Code values are
                ' accepted here, and likewise in Uri_Sub, SendMail, SendMailLog and
                ' SendMailTemplate_Sub.
                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '売上詳細
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Uri_Sub"
                Tbl.ParentCatalog = Cat

                ' Index is given 20 here, against 10 for Index in Uri_Main, so detail rows are not
                ' limited by the parent's Index size.
                tblAppend(Tbl, "Index", 20)
                ' RefIndex is given 10, the same as Uri_Main.Index, so it can hold any Index from
                ' there. No relation is defined between any tables in this file, so Jet does not
                ' stop detail rows from pointing at a missing or deleted Uri_Main row.
                tblAppend(Tbl, "RefIndex", 10)
                tblAppend(Tbl, "Code", 10)
                tblAppend(Tbl, "Date", 30)
                tblAppend(Tbl, "TksCode", 10)
                tblAppend(Tbl, "StaffCode", 10)
                tblAppend(Tbl, "HelpStaff", 50)
                tblAppend(Tbl, "SectionCode", 10)
                tblAppend(Tbl, "Genkin", 2)
                tblAppend(Tbl, "UriClass", 10)
                tblAppend(Tbl, "Pos", 2)
                tblAppend(Tbl, "ItemCode", 10)
                tblAppend(Tbl, "ItemClass1Code", 10)
                tblAppend(Tbl, "ItemClass2Code", 10)
                tblAppend(Tbl, "Flag", 2)
                ' UriCalcRead reads ZeiKubun 1 as tax added on top, 2 as tax already included, and
                ' any other value as untaxed.
                tblAppend(Tbl, "ZeiKubun", 2)
                tblAppend(Tbl, "PKubun", 2)
                tblAppend(Tbl, "P", 20)

                tblAppend(Tbl, "WariMode", 2)
                tblAppend(Tbl, "WariPar", 10)

                tblAppend(Tbl, "PointRiyou1", 20)
                tblAppend(Tbl, "PointRiyou2", 20)

                tblAppend(Tbl, "ItemName", 100)
                tblAppend(Tbl, "Suryo", 20)
                tblAppend(Tbl, "Point", 20)
                tblAppend(Tbl, "Unit", 50)
                tblAppend(Tbl, "Tanka", 20)
                tblAppend(Tbl, "Kingaku", 20)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            '売上メモ
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Uri_Memo"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                tblAppend(Tbl, "IndexCode", 10)
                tblAppend(Tbl, "Str", 100)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If

            'メール発行履歴
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "SendMail"
                Tbl.ParentCatalog = Cat

                ' SendMail, SendMailLog and Reserve give Index 50, wider than the other tables.
                tblAppend(Tbl, "Index", 50)
                tblAppend(Tbl, "Code", 20)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Addr", 200)

                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "Subject", 100)
                tblAppend(Tbl, "BodyFileName", 50)
                tblAppend(Tbl, "Status", 2)

                tblAppend(Tbl, "Result", 2)
                tblAppend(Tbl, "Count", 2)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'メール発行履歴ログ
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "SendMailLog"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 50)
                tblAppend(Tbl, "DateTime", 50)
                tblAppend(Tbl, "Mode", 2)

                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "Subject", 100)
                tblAppend(Tbl, "BodyFileName", 50)

                tblAppend(Tbl, "Code", 20)
                tblAppend(Tbl, "Name", 100)

                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If

            'ﾒｰﾙテンプレート
            'メイン
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "SendMailTemplate_Main"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 20)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Default", 2)
                tblAppend(Tbl, "CODEINDEX", 10)
                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)


                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")
                Tbl.Keys.Append("Code", ADOX.KeyTypeEnum.adKeyUnique, "Code")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'サブ
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "SendMailTemplate_Sub"
                Tbl.ParentCatalog = Cat

                tblAppend(Tbl, "Index", 20)
                ' RefIndex matches the 10 given to SendMailTemplate_Main.Index. As with the sales
                ' tables, no relation enforces it.
                tblAppend(Tbl, "RefIndex", 10)

                tblAppend(Tbl, "Code", 20)
                tblAppend(Tbl, "Name", 100)
                tblAppend(Tbl, "Default", 2)
                tblAppend(Tbl, "CODEINDEX", 10)

                ' Each template line is one row. MailTemplate_GetStr joins the Str values in Index
                ' order with CR LF, so a line longer than 200 characters has to span rows.
                tblAppend(Tbl, "Str", 200)

                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)
                tblAppend(Tbl, "EDITCL", 10)
                tblAppend(Tbl, "EDITDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If

            '予約
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "Reserve"
                Tbl.ParentCatalog = Cat

                ' Data_Save_Reserve builds 25-character IDs (17 timestamp digits plus 8 client
                ' digits), which fit well inside this width.
                tblAppend(Tbl, "Index", 50)
                tblAppend(Tbl, "Date", 30)
                tblAppend(Tbl, "Time", 30)
                ' Data_Save_Reserve stores the end time of the booking in this column, not a
                ' duration.
                tblAppend(Tbl, "WorkTime", 30)
                tblAppend(Tbl, "TksCode", 10)
                tblAppend(Tbl, "TksName", 50)
                tblAppend(Tbl, "StaffCode", 10)
                tblAppend(Tbl, "SectionCode", 10)
                ' MemoFile holds the ID plus ".txt", the name of the memo file in the reserve
                ' folder under Cfg.DataPath.
                tblAppend(Tbl, "MemoFile", 50)

                tblAppend(Tbl, "ADDCL", 10)
                tblAppend(Tbl, "ADDDateTime", 30)

                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "Index")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If
            'CTI
            '2018/04/14 CTIテーブル作成追加
            If 1 = 1 Then
                Tbl = New ADOX.Table
                Tbl.Name = "CTI"
                Tbl.ParentCatalog = Cat

                ' This is the only table without an Index column. Code that reads every table by
                ' [Index] needs a special case here.
                tblAppend(Tbl, "DateTimeIndex", 30)
                tblAppend(Tbl, "Flag", 2)
                tblAppend(Tbl, "Status", 2)
                tblAppend(Tbl, "P", 2)
                tblAppend(Tbl, "Tel", 30)
                tblAppend(Tbl, "Tks", 10)

                ' The primary key here is named "Index", but it covers the column DateTimeIndex;
                ' CTI has no Index column. Two calls logged with the same DateTimeIndex text
                ' cannot both be stored, because the second insert breaks the key.
                Tbl.Keys.Append("Index", ADOX.KeyTypeEnum.adKeyPrimary, "DateTimeIndex")

                Cat.Tables.Append(Tbl)

                MRComObject(Tbl)
                Try
                    Tbl = Nothing
                Catch ex As Exception

                End Try
            End If

            ' The catalog is released, a collection is forced and pending messages are pumped
            ' before the check below. ADOX keeps the connection opened by Create as the catalog's
            ' ActiveConnection until the COM object is freed, and the check should not run while
            ' that connection still holds the file.
            MRComObject(Cat)
            Try
                ' Clearing the variable drops the last reference to the catalog held here, before
                ' the collection below.
                Cat = Nothing
            Catch ex As Exception

            End Try

            Try
                ' Forcing a collection lets runtime wrappers for COM objects that are no longer
                ' referenced be finalized before the file is opened again.
                GC.Collect()
            Catch ex As Exception

            End Try

            ' Pumps pending window messages before the file is opened again.
            System.Windows.Forms.Application.DoEvents()

            ' Opening and closing once proves the new file can be read through OLE DB. Any failure
            ' here is caught and dropped by the inner Catch, so execution still reaches the line
            ' that sets the result.
            Try
                ' No Engine Type is given because opening an existing file takes the format from
                ' the file. The path is quoted here, and must name the same file built above.
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =""" & Cfg.DataPath & "SYREBEX.MDB"";"
                cn.Open()
                cn.Close()
                cn.Dispose()
                ' Runs after the connection is closed and disposed, so nothing in this block uses
                ' cn afterwards.
                MRComObject(cn)
            Catch ex As Exception

            End Try


            ' This line is reached both when the check above opened the file and when it failed.
            MDB_Create = 0

        Catch ex As Exception

        End Try
    End Function

    '================================================
    'データベースの開閉
    '================================================
    ''' <summary>
    ''' 共用の Db を Cfg.DataPath の SYREBEX.MDB で開く。0:成功 -1:失敗（ファイルが無いときも失敗）
    ''' </summary>
    Public Function MDB_Open(ByVal Owner As System.Windows.Forms.IWin32Window) As Integer
        ' A missing file and an error from Open both leave -1. Only the line after Db.Open sets 0.
        MDB_Open = -1
        Try
            ' When LenDir reports no file, the Try ends before the shared connection is touched,
            ' so a Db that is already open stays open.
            If LenDir(Cfg.DataPath & DATABASEFILENAME) = False Then Exit Try
            ' Db must be closed first, because an open OleDbConnection refuses a new
            ' ConnectionString. MDB_Close ignores any error from Close.
            MDB_Close()
            ' The path goes in double quotes right after CONNECTIONSTR, so CONNECTIONSTR must end
            ' exactly where the Data Source value begins.
            Db.ConnectionString = CONNECTIONSTR & """" & Cfg.DataPath & DATABASEFILENAME & """;"
            Db.Open()
            MDB_Open = 0
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 共用の Db を閉じる（閉じていても可）
    ''' </summary>
    Public Sub MDB_Close()
        Try
            ' Errors from Close are swallowed, so callers can call this whatever state the
            ' connection is in.
            Db.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' テーブルにテキスト項目（長さ Size）を追加する。空文字を許可し、NULL も可。
    ''' </summary>
    Public Sub tblAppend(ByVal Tbl As ADOX.Table, ByVal Name As String, ByVal Size As Integer)
        ' Every column this helper builds is variable-length Unicode text. All fields in
        ' SYREBEX.MDB, including counts, amounts and dates, are therefore stored and compared as
        ' strings.
        Dim Col As New ADOX.Column
        Col.Name = Name
        Col.Type = ADOX.DataTypeEnum.adVarWChar
        ' DefinedSize is the maximum number of characters. Jet text columns allow at most 255, and
        ' no size used in MDB_Create is above 200.
        Col.DefinedSize = Size
        ' The column needs a catalog before the provider-specific property below can be set.
        ' Tbl.ParentCatalog must already be assigned, and MDB_Create assigns it for each table
        ' before its first call here.
        Col.ParentCatalog = Tbl.ParentCatalog
        ' Together with the zero-length setting below, a column accepts both Null and "", so
        ' readers must treat both as empty.
        Col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        Col.Properties("Jet OLEDB:Allow Zero Length").Value = True
        Tbl.Columns.Append(Col)
        ' Col is not used after the append, so its COM reference is released at once.
        MRComObject(Col)
    End Sub

    ''' <summary>
    ''' 最適化（修復）。SrcFile を DstFile に詰めて書き出し、できたら DstFile を SrcFile に戻す。
    ''' DstFile は存在しないこと。Db は閉じておくこと。
    ''' </summary>
    Public Sub JetComp(ByVal SrcFile As String, ByVal DstFile As String)
        ' JRO's JetEngine does the compaction. It is released after the Try whether compaction
        ' succeeded or not.
        Dim Jet As New JRO.JetEngine
        Try
            ' Both files are given as full connection strings, CONNECTIONSTR plus the path without
            ' quotes. If compaction throws, for example because DstFile exists or SrcFile is in
            ' use, the Catch swallows it and SrcFile is left as it was.
            Jet.CompactDatabase(CONNECTIONSTR & SrcFile, CONNECTIONSTR & DstFile)
            ' SrcFile is replaced only when the compacted file exists: SrcFile is deleted and
            ' DstFile is copied back under its name. DstFile stays on disk afterwards, so it must
            ' be removed before the next call.
            If LenDir(DstFile) Then
                System.IO.File.Delete(SrcFile)
                FileCopy(DstFile, SrcFile)
            End If
        Catch ex As Exception

        End Try
        MRComObject(Jet)
    End Sub

    ''' <summary>
    ''' 更新系ＳＱＬを１件実行する（値はすべて ? のパラメータ）。戻り値は処理件数、失敗は -1
    ''' </summary>
    Private Function MDB_Execute(ByVal SQLStr As String, ByVal ParamArray Prm() As String) As Integer
        Dim cmnd As OleDbCommand
        Dim tr As OleDbTransaction = Nothing
        ' The result stays -1 unless ExecuteNonQuery succeeds. Its row count can be 0 when an
        ' UPDATE or DELETE matches nothing, and callers use that to tell "no row" from success.
        MDB_Execute = -1
        Try
            cmnd = Db.CreateCommand()
            ' Each call runs in its own transaction on the shared Db, so Db must already be open
            ' through MDB_Open. A failure rolls back only this one statement.
            tr = Db.BeginTransaction()
            cmnd.Transaction = tr
            cmnd.CommandText = SQLStr
            ' OleDb binds "?" placeholders by position and ignores the parameter name, so Prm must
            ' list the values in the order the placeholders appear in SQLStr. A Nothing value is
            ' sent as "".
            For Each P As String In Prm
                cmnd.Parameters.AddWithValue("?", If(P, ""))
            Next
            MDB_Execute = cmnd.ExecuteNonQuery()
            tr.Commit()
        Catch ex As Exception
            ' Rollback has its own guard because tr is Nothing when BeginTransaction itself
            ' failed, and the call would otherwise raise a second exception from inside the Catch.
            Try
                tr.Rollback()
            Catch ex2 As Exception

            End Try
            MDB_Execute = -1
        End Try
    End Function

    ''' <summary>
    ''' [Code]（または KeyName の項目）が Code の行を１件読み、FieldName の値を返す。該当なし・エラー時は ""
    ''' </summary>
    Private Function CodeToValue(ByVal TableName As String, ByVal Code As String, ByVal FieldName As String, Optional ByVal KeyName As String = "Code") As String
        Dim RtnStr As String = ""
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Try
            ' A Nothing or empty code returns "" without running a query.
            If If(Code, "").Length = 0 Then Exit Try
            cmnd = Db.CreateCommand()
            ' TableName and KeyName are pasted into the SQL inside brackets, so callers pass fixed
            ' identifiers. Only the Code value goes in as a parameter.
            cmnd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & KeyName & "]=?"
            cmnd.Parameters.AddWithValue("?", Code)
            OP1 = cmnd.ExecuteReader()
            ' Only the first matching row is read. Any further matches are ignored.
            If OP1.Read() Then
                ' A FieldName that the table does not have raises an error, and the Catch turns it
                ' into "".
                RtnStr = SRtrim(OP1.Item(FieldName))
            End If
            OP1.Close()
        Catch ex As Exception
        End Try
        CodeToValue = RtnStr
    End Function

    ''' <summary>
    ''' [Code]が Code の行があれば True
    ''' </summary>
    Private Function CodeChk(ByVal TableName As String, ByVal Code As String) As Boolean
        Dim Ret As Boolean = False
        Dim cmnd As OleDbCommand
        Try
            ' As in CodeToValue, a Nothing or empty code gives False without a query.
            If If(Code, "").Length = 0 Then Exit Try
            ' Only [Code] is searched, so this fits tables that have a Code column. For a table
            ' without one, the query fails and False comes back.
            cmnd = New OleDbCommand("SELECT COUNT(*) FROM [" & TableName & "] WHERE [Code]=?", Db)
            cmnd.Parameters.AddWithValue("?", Code)
            ' Any error leaves Ret False, so False means either "not found" or "could not be
            ' read".
            Ret = (CLng(cmnd.ExecuteScalar()) > 0)
        Catch ex As Exception
        End Try
        CodeChk = Ret
    End Function

    ''' <summary>
    ''' [Default]='1' の行のうち最初（CODEINDEX順）のコード。無ければ ""
    ''' </summary>
    Private Function DefaultCode(ByVal TableName As String) As String
        Dim RtnStr As String = ""
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Try
            cmnd = Db.CreateCommand()
            ' Default is compared with the text '1', matching the text columns built by
            ' MDB_Create. ORDER BY CODEINDEX is a text sort, so "10" comes before "2".
            cmnd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [Default]='1' ORDER BY [CODEINDEX]"
            OP1 = cmnd.ExecuteReader()
            If OP1.Read() Then
                ' Only the first default row counts, and any other rows marked '1' are ignored.
                ' The table must have Default, CODEINDEX and Code columns, as Section, Staff,
                ' UriClass and SendMailTemplate_Main do.
                RtnStr = SRtrim(OP1.Item("Code"))
            End If
            OP1.Close()
        Catch ex As Exception
        End Try
        DefaultCode = RtnStr
    End Function

    '================================================
    'システム値・ライセンス
    '================================================
    ''' <summary>
    ''' [System] の値を読む。無ければ ""
    ''' </summary>
    Public Function SystemValueGet(ByVal Key As String) As String
        ' [System] is keyed by Index, so the key is looked up in [Index] and [Value] is returned.
        SystemValueGet = CodeToValue("System", Key, "Value", "Index")
    End Function

    ''' <summary>
    ''' [System] に値を書く（無ければ追加）
    ''' </summary>
    Public Sub SystemValuePut(ByVal Key As String, ByVal Value As String)
        ' The update is tried first, and a result of 0 (no such key) or -1 (error) falls through
        ' to an insert. For example, the first write of a key updates nothing, so the row is
        ' inserted; later writes change it in place.
        If MDB_Execute("UPDATE [System] SET [Value]=? WHERE [Index]=?", Value, Key) <= 0 Then
            MDB_Execute("INSERT INTO [System]([Index],[Value]) VALUES (?,?)", Key, Value)
        End If
    End Sub

    ''' <summary>
    ''' [User] にライセンスキーとユーザー名を登録する。キーの行が既にあればユーザー名だけ書き換える（CLNo はそのまま）。
    ''' 新しい行の CLNo は空で、LicenceCLNOSet が採番する。
    ''' </summary>
    Public Sub LkeyValuePut(ByVal LKey As String, ByVal UserName As String)
        ' This uses the same update-then-insert pattern as SystemValuePut. The update leaves CLNo
        ' alone, and a new row gets CLNo as an empty string literal written into the SQL.
        If MDB_Execute("UPDATE [User] SET [Value]=? WHERE [Index]=?", UserName, LKey) <= 0 Then
            MDB_Execute("INSERT INTO [User]([Index],[Value],[CLNo]) VALUES (?,?,'')", LKey, UserName)
        End If
    End Sub

    ''' <summary>
    ''' このユーザー名で登録された、今のライセンスキー（Cfg.ClientLicenceKey）以外の [User] 行を消す。
    ''' 今のキーの行は残すので CLNo は変わらない。Index が '*' の行は消さない。
    ''' </summary>
    Public Sub LkeyDeleteUser(ByVal UserName As String)
        ' Rows with that user name are removed in one statement. Rows whose Index equals
        ' Cfg.ClientLicenceKey or '*' are kept.
        MDB_Execute("DELETE FROM [User] WHERE [Value]=? AND [Index]<>? AND [Index]<>'*'", UserName, Cfg.ClientLicenceKey)
    End Sub

    '================================================
    '顧客
    '================================================
    Public Function Tks_ChkEnabled(ByVal Code As String) As Boolean
        ' Each Tks getter runs its own query on [Tks] by Code, so reading several fields of one
        ' customer costs one query per field.
        Tks_ChkEnabled = CodeChk("Tks", Code)
    End Function

    Public Function Tks_GetName(ByVal Code As String) As String
        Tks_GetName = CodeToValue("Tks", Code, "Name")
    End Function

    Public Function Tks_GetKana(ByVal Code As String) As String
        Tks_GetKana = CodeToValue("Tks", Code, "Kana")
    End Function

    Public Function Tks_GetKarteNo(ByVal Code As String) As String
        ' KarteCode is a column separate from Code. Tks_KarteToCodeSearch looks in both.
        Tks_GetKarteNo = CodeToValue("Tks", Code, "KarteCode")
    End Function

    '性別（1:男性 2:女性）
    Public Function Tks_GetSex(ByVal Code As String) As String
        Tks_GetSex = CodeToValue("Tks", Code, "Sex")
    End Function

    '状態（1:有効 2:失客）
    Public Function Tks_GetResign(ByVal Code As String) As String
        Tks_GetResign = CodeToValue("Tks", Code, "Resign")
    End Function

    Public Function Tks_GetPoint(ByVal Code As String) As String
        ' The balance comes back as the stored string, or "" when the customer is not found.
        Tks_GetPoint = CodeToValue("Tks", Code, "Point")
    End Function

    Public Function Tks_GetLastDate(ByVal Code As String) As String
        Tks_GetLastDate = CodeToValue("Tks", Code, "LastDate")
    End Function

    Public Function Tks_GetLankRaiten(ByVal Code As String) As String
        ' Lank1 holds the visit rank and Lank2 the amount rank, both set by TksCalc through
        ' UriCalcMain.
        Tks_GetLankRaiten = CodeToValue("Tks", Code, "Lank1")
    End Function

    Public Function Tks_GetLankKingaku(ByVal Code As String) As String
        Tks_GetLankKingaku = CodeToValue("Tks", Code, "Lank2")
    End Function

    Public Function Tks_GetIndex(ByVal Code As String) As String
        Tks_GetIndex = CodeToValue("Tks", Code, "Index")
    End Function

    ''' <summary>
    ''' 生年月日から今日現在の年齢。日付として正しくなければ ""
    ''' </summary>
    Public Function Tks_GetYearsOld(ByVal Year1 As String, ByVal Month1 As String, ByVal Day1 As String) As String
        Dim Ret As String = ""
        Dim BDay As Date
        Dim Old As Integer
        Try
            ' Val takes the leading number of each part. New Date throws for impossible values
            ' such as month 13, day 31 in a 30-day month, or year 0, and the Catch turns that into
            ' "".
            BDay = New Date(CInt(Val(Year1)), CInt(Val(Month1)), CInt(Val(Day1)))
            ' Years are counted first by calendar year, then reduced by one if this year's
            ' birthday has not come yet. Example: born month 5 day 20 and checked on month 5 day
            ' 10 thirty years later gives 30 - 1 = 29.
            Old = Today.Year - BDay.Year
            If Today.Month < BDay.Month Or (Today.Month = BDay.Month And Today.Day < BDay.Day) Then Old = Old - 1
            ' A birth date later than today gives a negative age, which is returned as "".
            If Old >= 0 Then Ret = Old.ToString
        Catch ex As Exception
        End Try
        Tks_GetYearsOld = Ret
    End Function

    ''' <summary>
    ''' 顧客の年齢（誕生日が無ければ ""）
    ''' </summary>
    Public Function Tks_GetYearsOld2(ByVal Code As String) As String
        Dim Ret As String = ""
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Try
            cmnd = Db.CreateCommand()
            cmnd.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
            cmnd.Parameters.AddWithValue("?", If(Code, ""))
            OP1 = cmnd.ExecuteReader()
            If OP1.Read() Then
                ' Only the three split birthday columns are used, not BDay, so a record that fills
                ' only BDay gives "".
                Ret = Tks_GetYearsOld(SRtrim(OP1.Item("BDay_Year")), SRtrim(OP1.Item("BDay_Month")), SRtrim(OP1.Item("BDay_Day")))
            End If
            OP1.Close()
        Catch ex As Exception
        End Try
        Tks_GetYearsOld2 = Ret
    End Function

    '電話番号の数字だけ（検索用）
    Public Function Tks_GetTelNum(ByVal Tel As String) As String
        Tks_GetTelNum = GetNumStr2(Tel)
    End Function

    '電話番号の下４桁
    Public Function Tks_GetTelNumLast4(ByVal Tel As String) As String
        ' The last four characters are taken from the digits-only form, so a number written with
        ' hyphens that ends in 5678 gives "5678".
        Tks_GetTelNumLast4 = RightStr(GetNumStr2(Tel), 4)
    End Function

    ''' <summary>
    ''' 顧客区分１～３のどれかが ClassCode なら True
    ''' </summary>
    Public Function Tks_GetClassCheck(ByVal Code As String, ByVal ClassCode As String) As Boolean
        Dim Ret As Boolean = False
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Try
            cmnd = Db.CreateCommand()
            cmnd.CommandText = "SELECT * FROM [Tks] WHERE [Code]=?"
            cmnd.Parameters.AddWithValue("?", If(Code, ""))
            OP1 = cmnd.ExecuteReader()
            If OP1.Read() Then
                ' A match in any one of the three class columns is enough. The comparison is exact
                ' text, so "01" and "1" do not match.
                Ret = (SRtrim(OP1.Item("Class1Code")) = ClassCode Or SRtrim(OP1.Item("Class2Code")) = ClassCode Or SRtrim(OP1.Item("Class3Code")) = ClassCode)
            End If
            OP1.Close()
        Catch ex As Exception
        End Try
        Tks_GetClassCheck = Ret
    End Function

    ''' <summary>
    ''' 伝票から求めた平均施術時間（分）
    ''' </summary>
    Public Function Tks_GetAveWorkTime(ByVal Code As String) As String
        ' Only Code is set before TksCalc fills in the remaining fields of the structure.
        Dim W As TKSCALCTYPE = Nothing
        W.Code = Code
        ' TksCalc only reads slips with today as the base date. Unlike UriCalcMain, nothing is
        ' written back to [Tks] here.
        TksCalc(W, Today)
        Tks_GetAveWorkTime = W.AveWorkTime
    End Function

    ''' <summary>
    ''' ランク記号（ランク 1～10 → A～J）
    ''' </summary>
    Public Function Tks_GetLankChar(ByVal Lank As String) As String
        Dim N As Integer = CInt(Val(Lank))
        Tks_GetLankChar = ""
        ' Example: "3" gives Asc("A") + 2, the letter C. "0", "11" or text that is not a number
        ' give "".
        If N >= 1 And N <= 10 Then Tks_GetLankChar = Chr(Asc("A") + N - 1)
    End Function

    ''' <summary>
    ''' 来店ランクの説明（ランク設定の回数 A/B/C による）
    ''' </summary>
    Public Function Tks_GetLankStr_Raiten(ByVal Lank As String) As String
        Dim Ret As String = ""
        ' Ranks 1 to 3 quote the visit thresholds A to C from Cfg, 4 means at least one visit and
        ' 5 means none, in the same order TksCalc assigns them.
        Select Case Val(Lank)
            Case 1 : Ret = Cfg.TksRaitenEvaluteA & "回以上"
            Case 2 : Ret = Cfg.TksRaitenEvaluteB & "回以上"
            Case 3 : Ret = Cfg.TksRaitenEvaluteC & "回以上"
            Case 4 : Ret = "1回以上"
            Case 5 : Ret = "来店なし"
        End Select
        If Ret.Length > 0 Then Ret = Tks_GetLankChar(Lank) & ":" & Ret
        Tks_GetLankStr_Raiten = Ret
    End Function

    ''' <summary>
    ''' 金額ランクの説明（ランク設定の金額 A～I による）
    ''' </summary>
    Public Function Tks_GetLankStr_Kingaku(ByVal Lank As String) As String
        Dim T() As Double = LankKingakuList()
        Dim N As Integer = CInt(Val(Lank))
        Dim Ret As String = ""
        ' Ranks 1 to 9 show threshold T(N - 1) as "at least". Rank 10 is below the lowest
        ' threshold, T(8). Example: with T(8) = 1000, rank 10 reads J:1,000円未満.
        If N >= 1 And N <= 9 Then Ret = T(N - 1).ToString("#,##0") & "円以上"
        If N = 10 Then Ret = T(8).ToString("#,##0") & "円未満"
        If Ret.Length > 0 Then Ret = Tks_GetLankChar(Lank) & ":" & Ret
        Tks_GetLankStr_Kingaku = Ret
    End Function

    '金額ランクの境目（高い順）
    Private Function LankKingakuList() As Double()
        ' The nine thresholds run from A to I. TksCalc's loop assumes they are in descending
        ' order, so that the highest rank whose threshold is met wins.
        LankKingakuList = New Double() {Cfg.TksKingakuEvaluteA, Cfg.TksKingakuEvaluteB, Cfg.TksKingakuEvaluteC, Cfg.TksKingakuEvaluteD, Cfg.TksKingakuEvaluteE, Cfg.TksKingakuEvaluteF, Cfg.TksKingakuEvaluteG, Cfg.TksKingakuEvaluteH, Cfg.TksKingakuEvaluteI}
    End Function

    ''' <summary>
    ''' ポイント加算
    ''' </summary>
    Public Sub Tks_PointPlus(ByVal Code As String, ByVal P As Integer)
        TksPointAdd(Code, P)
    End Sub

    ''' <summary>
    ''' ポイント減算（マイナスにもなる）
    ''' </summary>
    Public Sub Tks_PointMinus(ByVal Code As String, ByVal P As Integer)
        TksPointAdd(Code, -P)
    End Sub

    Private Sub TksPointAdd(ByVal Code As String, ByVal P As Integer)
        ' An unknown code changes nothing, so no points are written for customers who are not in
        ' [Tks].
        If Tks_ChkEnabled(Code) = False Then Exit Sub
        ' The balance is read, added to and written back by separate statements. Example: a stored
        ' 120 with P = -30 writes "90".
        Dim NowPoint As Long = CLng(Val(GetNumStr(Tks_GetPoint(Code))))
        MDB_Execute("UPDATE [Tks] SET [Point]=? WHERE [Code]=?", (NowPoint + P).ToString, Code)
    End Sub

    ''' <summary>
    ''' 顧客検索（ﾌﾘｶﾞﾅ入力モード用）。入力が顧客コードならそのまま、
    ''' でなければ入力をﾌﾘｶﾞﾅとして検索画面を開き、選ばれたコードを返す（中止なら入力のまま）
    ''' </summary>
    Public Function Tks_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        ' The lambda delays building the search window until SearchPick needs it, so no form is
        ' created when the input is already a valid code.
        Tks_Search = SearchPick(Str, Tks_ChkEnabled(Str), Function() New Wnd_TksSearch().ShowDialog(Owner, 0, Str, ""))
    End Function

    ''' <summary>
    ''' 顧客検索（コード入力モード用）。入力をカルテ番号または顧客コードとして探し、１件ならそのコード、
    ''' 無いか複数なら検索画面で選ばせる（中止なら入力のまま）
    ''' </summary>
    Public Function Tks_KarteToCodeSearch(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        Dim RtnStr As String = Str
        Dim Cnt As Integer = 0
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        If Str.Length = 0 Then Return Str
        Try
            cmnd = Db.CreateCommand()
            ' One query covers both meanings. A single row that matches by KarteCode and by Code
            ' counts once, while two different rows, one matching each way, count twice and send
            ' the user to the dialog.
            cmnd.CommandText = "SELECT * FROM [Tks] WHERE [KarteCode]=? OR [Code]=?"
            cmnd.Parameters.AddWithValue("?", Str)
            cmnd.Parameters.AddWithValue("?", Str)
            OP1 = cmnd.ExecuteReader()
            ' RtnStr keeps the code of the last row read, but it is returned only when exactly one
            ' row was found.
            While OP1.Read()
                RtnStr = SRtrim(OP1.Item("Code"))
                Cnt = Cnt + 1
            End While
            OP1.Close()
        Catch ex As Exception
        End Try
        If Cnt = 1 Then Return RtnStr
        ' Enabled is False here, so for zero or several matches the dialog always opens. The input
        ' goes in the dialog's last argument, not as the kana text.
        Return SearchPick(Str, False, Function() New Wnd_TksSearch().ShowDialog(Owner, 0, "", Str))
    End Function

    ''' <summary>
    ''' 検索画面で選ばせる共通処理。入力が空か、そのままで有効（Enabled）なら入力を返す。
    ''' でなければ Show で検索画面を開き、決定なら選ばれたコード（Cfg.WinStr(2)）、中止なら入力のまま
    ''' </summary>
    Private Function SearchPick(ByVal Str As String, ByVal Enabled As Boolean, ByVal Show As Func(Of DialogResult)) As String
        ' Or evaluates both sides, but both are plain values that the caller already computed. The
        ' dialog runs only through Show, after this test.
        If Str.Length = 0 Or Enabled Then Return Str
        ' Cfg.WinStr(2) is read only on OK, so a cancelled dialog hands back the input unchanged.
        If Show() = DialogResult.OK Then Return Cfg.WinStr(2)
        Return Str
    End Function

    '================================================
    'スタッフ・部門
    '================================================
    Public Function Staff_ChkEnabled(ByVal Code As String) As Boolean
        Staff_ChkEnabled = CodeChk("Staff", Code)
    End Function

    Public Function Staff_GetName(ByVal Code As String) As String
        Staff_GetName = CodeToValue("Staff", Code, "Name")
    End Function

    Public Function Staff_GetSection(ByVal Code As String) As String
        Staff_GetSection = CodeToValue("Staff", Code, "SectionCode")
    End Function

    Public Function Staff_GetIndex(ByVal Code As String) As String
        Staff_GetIndex = CodeToValue("Staff", Code, "Index")
    End Function

    '既定のスタッフ
    Public Function Staff_GetDefault() As String
        Staff_GetDefault = DefaultCode("Staff")
    End Function

    ''' <summary>
    ''' スタッフ検索（ﾌﾘｶﾞﾅ入力モード用。Tks_Search と同じ）
    ''' </summary>
    Public Function Staff_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        Staff_Search = SearchPick(Str, Staff_ChkEnabled(Str), Function() New Wnd_StaffSearch().ShowDialog(Owner, 0, Str))
    End Function

    Public Function Section_ChkEnabled(ByVal Code As String) As Boolean
        Section_ChkEnabled = CodeChk("Section", Code)
    End Function

    Public Function Section_GetName(ByVal Code As String) As String
        Section_GetName = CodeToValue("Section", Code, "Name")
    End Function

    '================================================
    '商品・商品区分
    '================================================
    Public Function Item_ChkEnabled(ByVal Code As String) As Boolean
        Item_ChkEnabled = CodeChk("Item", Code)
    End Function

    Public Function Item_GetName(ByVal Code As String) As String
        Item_GetName = CodeToValue("Item", Code, "Name")
    End Function

    Public Function Item_GetIndex(ByVal Code As String) As String
        Item_GetIndex = CodeToValue("Item", Code, "Index")
    End Function

    ''' <summary>
    ''' 商品検索（ﾌﾘｶﾞﾅ入力モード用。TankaMode は検索画面の単価の種類）
    ''' </summary>
    Public Function Item_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String, ByVal TankaMode As Integer) As String
        Item_Search = SearchPick(Str, Item_ChkEnabled(Str), Function() New Wnd_ItemSearch().ShowDialog(Owner, 0, Str, TankaMode))
    End Function

    Public Function ItemClass1_ChkEnabled(ByVal Code As String) As Boolean
        ItemClass1_ChkEnabled = CodeChk("ItemClass1", Code)
    End Function

    Public Function ItemClass1_GetName(ByVal Code As String) As String
        ItemClass1_GetName = CodeToValue("ItemClass1", Code, "Name")
    End Function

    Public Function ItemClass1_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        ItemClass1_Search = SearchPick(Str, ItemClass1_ChkEnabled(Str), Function() New Wnd_ItemClass1Search().ShowDialog(Owner, 0, Str))
    End Function

    Public Function ItemClass2_ChkEnabled(ByVal Code As String) As Boolean
        ItemClass2_ChkEnabled = CodeChk("ItemClass2", Code)
    End Function

    Public Function ItemClass2_GetName(ByVal Code As String) As String
        ItemClass2_GetName = CodeToValue("ItemClass2", Code, "Name")
    End Function

    ''' <summary>
    ''' 商品区分２検索（検索画面は商品区分１ Class1Code で絞り込んで開く）
    ''' </summary>
    Public Function ItemClass2_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String, ByVal Class1Code As String) As String
        ' Class1Code is only passed to the dialog. The existence check ignores it, so a code from
        ' another first-level class is accepted as typed.
        ItemClass2_Search = SearchPick(Str, ItemClass2_ChkEnabled(Str), Function() New Wnd_ItemClass2Search().ShowDialog(Owner, 0, Str, Class1Code))
    End Function

    '================================================
    '売上分類・売上区分
    '================================================
    Public Function UriClass_ChkEnabled(ByVal Code As String) As Boolean
        UriClass_ChkEnabled = CodeChk("UriClass", Code)
    End Function

    Public Function UriClass_GetName(ByVal Code As String) As String
        UriClass_GetName = CodeToValue("UriClass", Code, "Name")
    End Function

    '既定の売上分類
    Public Function UriClass_GetDefault() As String
        UriClass_GetDefault = DefaultCode("UriClass")
    End Function

    Public Function UriClass_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        UriClass_Search = SearchPick(Str, UriClass_ChkEnabled(Str), Function() New Wnd_UriClassSearch().ShowDialog(Owner, 0, Str))
    End Function

    '売上区分（伝票の Genkin 1:現金 2:掛売 3:信販）の名称
    Public Function UriFlag_GetName(ByVal Code As String) As String
        Dim Ret As String = ""
        ' Val of the code picks the name. Any other value, including "", gives "".
        Select Case Val(Code)
            Case 1 : Ret = "現金"
            Case 2 : Ret = "掛売"
            Case 3 : Ret = "信販"
        End Select
        UriFlag_GetName = Ret
    End Function

    '================================================
    '顧客区分・来店動機
    '================================================
    Public Function TksClass_ChkEnabled(ByVal Code As String) As Boolean
        TksClass_ChkEnabled = CodeChk("TksClass", Code)
    End Function

    Public Function TksClass_GetName(ByVal Code As String) As String
        TksClass_GetName = CodeToValue("TksClass", Code, "Name")
    End Function

    '略称
    Public Function TksClass_GetShortName(ByVal Code As String) As String
        ' Name2 is a 2-character column of TksClass.
        TksClass_GetShortName = CodeToValue("TksClass", Code, "Name2")
    End Function

    Public Function TksClass_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        TksClass_Search = SearchPick(Str, TksClass_ChkEnabled(Str), Function() New Wnd_TksClassSearch().ShowDialog(Owner, 0, Str))
    End Function

    Public Function TksMotive_GetName(ByVal Code As String) As String
        TksMotive_GetName = CodeToValue("Motive", Code, "Name")
    End Function

    Public Function TksMotive_Search(ByVal Owner As System.Windows.Forms.IWin32Window, ByVal Str As String) As String
        TksMotive_Search = SearchPick(Str, CodeChk("Motive", Str), Function() New Wnd_TksMOtiveSearch().ShowDialog(Owner, 0, Str))
    End Function

    '================================================
    'メールテンプレート
    '================================================
    Public Function MailTemplate_ChkEnabled(ByVal Code As String) As Boolean
        MailTemplate_ChkEnabled = CodeChk("SendMailTemplate_Main", Code)
    End Function

    Public Function MailTemplate_GetIndex(ByVal Code As String) As String
        ' The Index comes back as text, so MailTemplate_GetStr can build its range by adding
        ' digits to it.
        MailTemplate_GetIndex = CodeToValue("SendMailTemplate_Main", Code, "Index")
    End Function

    Public Function MailTemplate_GetName(ByVal Code As String) As String
        MailTemplate_GetName = CodeToValue("SendMailTemplate_Main", Code, "Name")
    End Function

    Public Function MailTemplate_GetDefault() As String
        MailTemplate_GetDefault = DefaultCode("SendMailTemplate_Main")
    End Function

    ''' <summary>
    ''' テンプレートの本文。[SendMailTemplate_Sub] の Index（親 Index＋８桁）順の Str を１行ずつつなぐ
    ''' </summary>
    Public Function MailTemplate_GetStr(ByVal Code As String) As String
        Dim Lines As New List(Of String)
        Dim Idx As String = MailTemplate_GetIndex(Code)
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Try
            ' A template code that is not found gives an empty Index, and the result is "".
            If Idx.Length = 0 Then Exit Try
            cmnd = Db.CreateCommand()
            cmnd.CommandText = "SELECT * FROM [SendMailTemplate_Sub] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
            ' The range is built as text. Example: parent Index "0000000123" gives
            ' "000000012300000000" to "000000012399999999", so every sub row whose Index is the
            ' parent's plus eight digits falls inside, returned in ascending order.
            cmnd.Parameters.AddWithValue("?", Idx & "00000000")
            cmnd.Parameters.AddWithValue("?", Idx & "99999999")
            OP1 = cmnd.ExecuteReader()
            While OP1.Read()
                Lines.Add(SRtrim(OP1.Item("Str")))
            End While
            OP1.Close()
        Catch ex As Exception
        End Try
        ' Lines are joined with CR LF, with no break after the last one. An empty list gives "".
        MailTemplate_GetStr = String.Join(vbCrLf, Lines)
    End Function

    '================================================
    '売上伝票
    '================================================
    ''' <summary>
    ''' 空の伝票明細
    ''' </summary>
    Public Function UriDInit() As URIDENTYPE
        Dim D As URIDENTYPE
        With D
            ' Every field is set to "", so callers can use string members on a fresh detail
            ' without first checking for Nothing.
            .IndexCode = "" : .RefIndex = "" : .DenNum = "" : .Date1 = ""
            .TksCode = "" : .StaffCode = "" : .HelpStaff = "" : .SectionCode = ""
            .Genkin = "" : .UriClass = "" : .ItemCode = "" : .ItemClass1Code = "" : .ItemClass2Code = ""
            .Flag = "" : .ZeiKubun = "" : .PKubun = "" : .P = "" : .WariMode = "" : .WariPar = ""
            .P1 = "" : .P2 = "" : .ItemName = "" : .Suryo = "" : .Point = "" : .Unit = ""
            .Tanka = "" : .Kingaku = ""
        End With
        UriDInit = D
    End Function

    ''' <summary>
    ''' [Uri_Sub] の１行を明細に読み込む
    ''' </summary>
    Public Sub UriDRead(ByRef D As URIDENTYPE, ByVal Rs As OleDbDataReader)
        With D
            ' Column names differ from field names here: Index goes to IndexCode, Code to DenNum,
            ' Date to Date1, and PointRiyou1 and PointRiyou2 to P1 and P2.
            .IndexCode = SRtrim(Rs("Index"))
            .RefIndex = SRtrim(Rs("RefIndex"))
            .DenNum = SRtrim(Rs("Code"))
            .Date1 = SRtrim(Rs("Date"))
            .TksCode = SRtrim(Rs("TksCode"))
            .StaffCode = SRtrim(Rs("StaffCode"))
            .HelpStaff = SRtrim(Rs("HelpStaff"))
            .SectionCode = SRtrim(Rs("SectionCode"))
            .Genkin = SRtrim(Rs("Genkin"))
            .UriClass = SRtrim(Rs("UriClass"))
            .ItemCode = SRtrim(Rs("ItemCode"))
            .ItemClass1Code = SRtrim(Rs("ItemClass1Code"))
            .ItemClass2Code = SRtrim(Rs("ItemClass2Code"))
            .Flag = SRtrim(Rs("Flag"))
            .ZeiKubun = SRtrim(Rs("ZeiKubun"))
            .PKubun = SRtrim(Rs("PKubun"))
            .P = SRtrim(Rs("P"))
            .WariMode = SRtrim(Rs("WariMode"))
            .WariPar = SRtrim(Rs("WariPar"))
            .P1 = SRtrim(Rs("PointRiyou1"))
            .P2 = SRtrim(Rs("PointRiyou2"))
            .ItemName = SRtrim(Rs("ItemName"))
            .Suryo = SRtrim(Rs("Suryo"))
            .Point = SRtrim(Rs("Point"))
            .Unit = SRtrim(Rs("Unit"))
            .Tanka = SRtrim(Rs("Tanka"))
            .Kingaku = SRtrim(Rs("Kingaku"))
        End With
    End Sub

    ''' <summary>
    ''' [Uri_Main] の１行（Rs）とその明細（[Uri_Sub] の Index＝伝票 Index＋８桁）を UD に読み込み、
    ''' 税率 Zeiritsu（％）で税抜（CminKingaku, CMinTotal）・税込（CKingaku, CTotal）の金額を付ける。
    ''' 明細の課税区分 1:外税 2:内税 それ以外:非課税
    ''' </summary>
    Public Sub UriCalcRead(ByVal Rs As OleDbDataReader, ByRef UD As URIDENCALCDATATYPE, ByVal Zeiritsu As Double)
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        Dim wDate As Date
        Dim K As Double
        Dim S As URIDENCALCDATASUBTYPE

        With UD
            .IndexCode = SRtrim(Rs("Index"))
            .DenNum = SRtrim(Rs("Code"))
            .Date1 = SRtrim(Rs("Date"))
            .WeekDay = 0
            .WeekDayStr = ""
            If Date.TryParse(.Date1, wDate) Then
                ' If the date cannot be parsed, WeekDay stays 0 and WeekDayStr stays "".
                .WeekDay = wDate.DayOfWeek
                ' DayOfWeek counts Sunday as 0, so the character at that position in the
                ' seven-character string names the day. For a Wednesday, index 3 gives 水.
                .WeekDayStr = "日月火水木金土".Substring(.WeekDay, 1)
            End If
            .TksCode = SRtrim(Rs("TksCode"))
            .StaffCode = SRtrim(Rs("StaffCode"))
            .HelpStaff = SRtrim(Rs("HelpStaff"))
            .SectionCode = SRtrim(Rs("SectionCode"))
            .Genkin = SRtrim(Rs("Genkin"))
            .UriClass = SRtrim(Rs("UriClass"))
            .Wt1h = SRtrim(Rs("WorkTime1_h"))
            .Wt1m = SRtrim(Rs("WorkTime1_m"))
            .Wt2h = SRtrim(Rs("WorkTime2_h"))
            .Wt2m = SRtrim(Rs("WorkTime2_m"))
            .WorkTime = SRtrim(Rs("WorkTime"))
            .MinKingaku = SRtrim(Rs("MinTotal"))
            .Nebiki1 = SRtrim(Rs("Nebiki1"))
            .Tax = SRtrim(Rs("Tax"))
            .Nebiki2 = SRtrim(Rs("Nebiki2"))
            .Kingaku = SRtrim(Rs("Total"))
            '合計は税込、税抜は合計から消費税（内税の「(…)」も）を引いたもの
            .CTotal = Val(GetNumStr(.Kingaku)).ToString
            ' Example: Total 11000 with Tax 1000 gives CTotal "11000" and CMinTotal "10000".
            .CMinTotal = (Val(GetNumStr(.Kingaku)) - Val(GetNumStr(.Tax))).ToString
            .DSize = 0
            ' D starts with one empty element while DSize is 0. Callers must use DSize, not
            ' D.Length, as the number of details.
            ReDim .D(0)
        End With

        Try
            cmnd = Db.CreateCommand()
            ' Details are found by a text range on Index, the slip Index plus eight more digits,
            ' the same scheme MailTemplate_GetStr uses.
            cmnd.CommandText = "SELECT * FROM [Uri_Sub] WHERE [Index]>=? AND [Index]<=? ORDER BY [Index]"
            cmnd.Parameters.AddWithValue("?", UD.IndexCode & "00000000")
            cmnd.Parameters.AddWithValue("?", UD.IndexCode & "99999999")
            OP1 = cmnd.ExecuteReader()
            While OP1.Read()
                ' S is reused for each row, and every field, including the two computed amounts,
                ' is assigned again, so nothing carries over from the previous detail.
                S.ItemCode = SRtrim(OP1("ItemCode"))
                S.ItemClass1Code = SRtrim(OP1("ItemClass1Code"))
                S.ItemClass2Code = SRtrim(OP1("ItemClass2Code"))
                S.Flag = SRtrim(OP1("Flag"))
                S.ZeiKubun = SRtrim(OP1("ZeiKubun"))
                S.PKubun = SRtrim(OP1("PKubun"))
                S.P = SRtrim(OP1("P"))
                S.WariMode = SRtrim(OP1("WariMode"))
                S.WariPar = SRtrim(OP1("WariPar"))
                S.P1 = SRtrim(OP1("PointRiyou1"))
                S.P2 = SRtrim(OP1("PointRiyou2"))
                S.ItemName = SRtrim(OP1("ItemName"))
                S.Suryo = SRtrim(OP1("Suryo"))
                S.Point = SRtrim(OP1("Point"))
                S.Unit = SRtrim(OP1("Unit"))
                S.Tanka = SRtrim(OP1("Tanka"))
                S.Kingaku = SRtrim(OP1("Kingaku"))
                K = Val(GetNumStr(S.Kingaku))
                Select Case Val(S.ZeiKubun)
                    Case 1      '外税
                        S.CminKingaku = K.ToString
                        ' With tax added on top, the result is truncated toward zero. Example:
                        ' 1000 at 10 percent gives 1000 * 110 / 100 = 1100, and 999 gives 1098.9
                        ' truncated to 1098.
                        S.CKingaku = Fix(K * (100 + Zeiritsu) / 100).ToString
                    Case 2      '内税
                        ' With tax included, the tax share K * rate / (100 + rate) is truncated
                        ' and then subtracted. Example: 1100 at 10 percent gives 1100 - 100 =
                        ' 1000, and 1000 gives 1000 - 90 = 910.
                        S.CminKingaku = (K - Fix(K * Zeiritsu / (100 + Zeiritsu))).ToString
                        S.CKingaku = K.ToString
                    Case Else   '非課税
                        S.CminKingaku = K.ToString
                        S.CKingaku = K.ToString
                End Select
                ' The array grows by one element per row. After three rows, D(0) to D(2) are
                ' filled and DSize is 3.
                ReDim Preserve UD.D(UD.DSize)
                UD.D(UD.DSize) = S
                UD.DSize = UD.DSize + 1
            End While
            OP1.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 伝票を保存・削除したあと、その顧客の集計とランクを [Tks] に書き直す（Date1 は伝票の日付。集計は全伝票から）
    ''' </summary>
    Public Sub UriCalcTks(ByVal TksCode As String, ByVal Date1 As String)
        Dim W(0) As TKSCALCTYPE
        ' Unknown customers are skipped, so no recalculation or update runs for them.
        If Tks_ChkEnabled(TksCode) = False Then Exit Sub
        W(0).Code = TksCode
        ' Date1 is not passed on. BaseDate "" fails to parse in UriCalcMain, so the period is
        ' counted back from today.
        UriCalcMain(W, 1, "")
    End Sub

    ''' <summary>
    ''' W(0)～W(N-1) の顧客ごとに伝票から集計し、結果を W と [Tks] に書く。
    ''' BaseDate は期間集計の基準日（"" なら今日）。期間は基準日から Cfg.TksEvaluate 日前まで。
    ''' ランクはランク設定（Cfg.TksRaitenEvalute*／Cfg.TksKingakuEvalute*）の境目で決め、モード 2 は期間の値、それ以外は累計の値で判定する。
    ''' </summary>
    Public Sub UriCalcMain(ByRef W() As TKSCALCTYPE, ByVal N As Integer, ByVal BaseDate As String)
        Dim BDate As Date
        Dim i As Integer
        If Date.TryParse(BaseDate, BDate) = False Then BDate = Today
        ' N, not W.Length, bounds the loop, so W may hold more elements than are processed.
        For i = 0 To N - 1
            TksCalc(W(i), BDate)
            With W(i)
                ' Seventeen values follow in the same order as the placeholders, with Code last
                ' for the WHERE clause. A new column needs its value added at the matching
                ' position. Each customer is written in its own transaction.
                MDB_Execute("UPDATE [Tks] SET [FirstDate]=?,[LastDate]=?,[KikanRaiten]=?,[TotalRaiten]=?,[AveDate]=?,[AveYoubi]=?,[AveTime]=?,[AveWorkTime]=?," &
                            "[AveTanka]=?,[TotalKingaku]=?,[KikanKingaku]=?,[NextDate]=?,[NextTime]=?,[NextWorkTime]=?,[Lank1]=?,[Lank2]=? WHERE [Code]=?",
                            .FirstDate, .LastDate, .KikanRaiten, .TotalRaiten, .AveDate, .AveYoubi, .AveTime, .AveWorkTime,
                            .AveTanka, .TotalKingaku, .KikanKingaku, .NextDate, .NextTime, .NextWorkTime, .Lank1, .Lank2, .Code)
            End With
        Next
    End Sub

    ''' <summary>
    ''' W.Code の顧客の伝票（[Uri_Main]）を集計する。同じ日の伝票は１来店、金額は伝票の Total。
    ''' </summary>
    Private Sub TksCalc(ByRef W As TKSCALCTYPE, ByVal BDate As Date)
        Dim cmnd As OleDbCommand
        Dim OP1 As OleDbDataReader
        ' The period start is formatted as text so it can be compared with the stored slip Date.
        ' Example: TksEvaluate 365 counts back 365 days from BDate.
        Dim KikanFrom As String = BDate.AddDays(-Cfg.TksEvaluate).ToString("yyyy/MM/dd")
        Dim D1 As String
        Dim wDate As Date
        Dim K As Double
        Dim Raiten As Integer = 0, KRaiten As Integer = 0
        Dim Total As Double = 0, KTotal As Double = 0
        Dim WtSum As Double = 0, WtCnt As Integer = 0
        Dim TmSum As Double = 0, TmCnt As Integer = 0
        Dim Youbi(6) As Integer
        Dim AveDate As Double = 0
        Dim i As Integer

        ' These fields are cleared first because the loop uses LastDate as the previous visit day
        ' and a blank FirstDate as the sign that no visit has been seen.
        W.FirstDate = "" : W.LastDate = "" : W.AveYoubi = "" : W.AveTime = "" : W.AveWorkTime = ""
        W.NextDate = "" : W.NextTime = "" : W.NextWorkTime = ""
        Try
            cmnd = Db.CreateCommand()
            ' Ordering by Date puts same-day slips next to each other, which the LastDate
            ' comparison below needs in order to count each day once.
            cmnd.CommandText = "SELECT * FROM [Uri_Main] WHERE [TksCode]=? ORDER BY [Date],[Index]"
            cmnd.Parameters.AddWithValue("?", If(W.Code, ""))
            OP1 = cmnd.ExecuteReader()
            While OP1.Read()
                D1 = SRtrim(OP1("Date"))
                ' Every slip adds to the money totals, including a second slip on the same day.
                K = Val(GetNumStr(SRtrim(OP1("Total"))))
                Total = Total + K
                ' This is a text comparison of the stored date with KikanFrom, so it follows date
                ' order for dates written as yyyy/MM/dd.
                If D1 >= KikanFrom Then KTotal = KTotal + K
                ' Example: slips on days A, A and B give Raiten 2, because the second A equals
                ' LastDate, while both A amounts still go into Total.
                If D1 <> W.LastDate Then
                    Raiten = Raiten + 1
                    If D1 >= KikanFrom Then KRaiten = KRaiten + 1
                    If Date.TryParse(D1, wDate) Then Youbi(wDate.DayOfWeek) += 1
                    If W.FirstDate.Length = 0 Then W.FirstDate = D1
                    W.LastDate = D1
                End If
                ' Slips with a WorkTime of zero or blank are left out of the average rather than
                ' counted as zero.
                If Val(SRtrim(OP1("WorkTime"))) > 0 Then
                    WtSum = WtSum + Val(SRtrim(OP1("WorkTime")))
                    WtCnt = WtCnt + 1
                End If
                ' Visit time is counted only when an hour is present. Minutes are added to hours *
                ' 60, so 10 and 30 make 630.
                If SRtrim(OP1("WorkTime1_h")).Length > 0 Then
                    TmSum = TmSum + Val(SRtrim(OP1("WorkTime1_h"))) * 60 + Val(SRtrim(OP1("WorkTime1_m")))
                    TmCnt = TmCnt + 1
                End If
            End While
            OP1.Close()
        Catch ex As Exception
        End Try

        ' CInt rounds halves to the nearest even number, so an average of 42.5 becomes 42 and 43.5
        ' becomes 44.
        If WtCnt > 0 Then W.AveWorkTime = CInt(WtSum / WtCnt).ToString
        ' GetHHMM receives the average start time in minutes, as text.
        If TmCnt > 0 Then W.AveTime = GetHHMM(CInt(TmSum / TmCnt).ToString)
        Dim Best As Integer = 0
        ' Because the test is strictly greater, a tie keeps the earliest day, with Sunday as 0.
        ' With no visits, Best stays 0, but AveYoubi is left "".
        For i = 1 To 6
            If Youbi(i) > Youbi(Best) Then Best = i
        Next
        If Raiten > 0 Then W.AveYoubi = Best.ToString
        '来店間隔と次回予定
        If Raiten > 1 AndAlso Date.TryParse(W.FirstDate, wDate) Then
            ' At least two distinct visit days are needed. Example: first and last visits 90 days
            ' apart over 4 visit days give 90 / 3 = 30, so NextDate is the last visit plus 30
            ' days.
            AveDate = (Date.Parse(W.LastDate) - wDate).TotalDays / (Raiten - 1)
            ' Math.Round rounds halves to even by default, so an interval of 12.5 days becomes 12.
            W.NextDate = Date.Parse(W.LastDate).AddDays(Math.Round(AveDate)).ToString("yyyy/MM/dd")
            W.NextTime = W.AveTime
            W.NextWorkTime = W.AveWorkTime
        End If
        ' With fewer than two visit days, AveDate stays 0 and "0" is stored.
        W.AveDate = Math.Round(AveDate, 2).ToString
        W.TotalRaiten = Raiten.ToString
        W.KikanRaiten = KRaiten.ToString
        W.TotalKingaku = Total.ToString
        W.KikanKingaku = KTotal.ToString
        W.AveTanka = "0"
        ' Average spend is per visit day, not per slip. Example: 30000 over 4 visit days gives
        ' 7500.
        If Raiten > 0 Then W.AveTanka = Math.Round(Total / Raiten).ToString

        '来店ランク（1～5）
        Dim R As Integer = If(Cfg.TksRaitenEvaluteMode = 2, KRaiten, Raiten)
        ' Mode 2 ranks by visits within the period, and any other mode by all visits. No visits at
        ' all keeps "5".
        W.Lank1 = "5"
        ' Each later test overrides the one before, so the highest level met wins. Example: with A
        ' 10, B 5, C 3 and R 6, the rank goes 4, then 3, then 2, and ends at "2".
        If R >= 1 Then W.Lank1 = "4"
        If R >= Cfg.TksRaitenEvaluteC Then W.Lank1 = "3"
        If R >= Cfg.TksRaitenEvaluteB Then W.Lank1 = "2"
        If R >= Cfg.TksRaitenEvaluteA Then W.Lank1 = "1"
        '金額ランク（1～10）
        Dim T() As Double = LankKingakuList()
        Dim KK As Double = If(Cfg.TksKingakuEvaluteMode = 2, KTotal, Total)
        W.Lank2 = "10"
        ' Counting down from T(8) to T(0), the last threshold met sets the rank. Example: with
        ' descending thresholds, an amount that reaches T(1) but not T(0) ends at "2", and one
        ' below T(8) keeps "10".
        For i = 8 To 0 Step -1
            If KK >= T(i) Then W.Lank2 = (i + 1).ToString
        Next
    End Sub

    '================================================
    '予約
    '================================================
    ''' <summary>
    ''' 予約を保存する。Mode 0:新規（ID は新しく作る） 1:ID の予約を上書き。
    ''' EndTime は [WorkTime] 列に入る。メモは DataPath\Reserve\&lt;Index&gt;.txt
    ''' </summary>
    Public Sub Data_Save_Reserve(ByVal Mode As Integer, ByVal ID As String,
            ByVal Date1 As String, ByVal StartTime As String, ByVal EndTime As String,
            ByVal TksCode As String, ByVal TksName As String,
            ByVal StaffCode As String, ByVal SectionCode As String,
            ByVal Memo As String)
        ' NowStr is used only by the insert, as ADDDateTime. An update leaves ADDCL and
        ' ADDDateTime as they were.
        Dim NowStr As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
        If Mode = 0 Then
            ' ID is ByVal, so the new ID stays inside this method and the caller cannot read it
            ' back. It is 17 timestamp digits plus the client number padded to eight characters,
            ' so client 12 ends in 00000012.
            ID = DateTime.Now.ToString("yyyyMMddHHmmssfff") & RightStr("00000000" & Cfg.ClientNo, 8)
            MDB_Execute("INSERT INTO [Reserve]([Index],[Date],[Time],[WorkTime],[TksCode],[TksName],[StaffCode],[SectionCode],[MemoFile],[ADDCL],[ADDDateTime]) VALUES (?,?,?,?,?,?,?,?,?,?,?)",
                        ID, Date1, StartTime, EndTime, TksCode, TksName, StaffCode, SectionCode, ID & ".txt", Cfg.ClientNo, NowStr)
        Else
            ' An ID that matches no row updates nothing and raises no error.
            MDB_Execute("UPDATE [Reserve] SET [Date]=?,[Time]=?,[WorkTime]=?,[TksCode]=?,[TksName]=?,[StaffCode]=?,[SectionCode]=?,[MemoFile]=? WHERE [Index]=?",
                        Date1, StartTime, EndTime, TksCode, TksName, StaffCode, SectionCode, ID & ".txt", ID)
        End If
        Try
            ' The folder and the memo file are handled in one Try, and any exception there is
            ' swallowed after the database row has already been saved.
            MkDir(Cfg.DataPath & RESERVEDATAFOLDERNAME)
            ' The memo path uses the same ID & ".txt" that is stored in MemoFile. A Nothing memo
            ' is written as an empty file.
            System.IO.File.WriteAllText(Cfg.DataPath & RESERVEDATAFOLDERNAME & "\" & ID & ".txt", If(Memo, ""))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 予約とそのメモを削除する
    ''' </summary>
    Public Sub Data_Delete_Reaserve(ByVal ID As String)
        ' The row is deleted first. Deleting the memo is a separate step whose failure is
        ' swallowed, so the row is gone either way.
        MDB_Execute("DELETE FROM [Reserve] WHERE [Index]=?", ID)
        Try
            System.IO.File.Delete(Cfg.DataPath & RESERVEDATAFOLDERNAME & "\" & ID & ".txt")
        Catch ex As Exception
        End Try
    End Sub

End Module
