Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module Bas_200MDB

    ''' <summary>
    ''' Builds SYREBEX.MDB under Cfg.DataPath with every table the program uses, then opens it once as a
    ''' check. Errors are not raised to the caller; every exception is caught inside.
    ''' </summary>
    Function MDB_Create() As Short

        Dim Cat As ADOX.Catalog
        Dim Tbl As ADOX.Table

        ' Declared outside the Try but only used in the final check, after the catalog has been
        ' released.
        Dim cn As New OleDbConnection

        Try
            '2015/09/18 Version定義
            Dim arg01 As String

            ' Engine Type 5 makes Jet write the Jet 4.0 file format. Cfg.DataPath is joined
            ' straight to the file name, so it must end with a path separator. For example,
            ' "C:\Data\" gives C:\Data\SYREBEX.MDB, while "C:\Data" gives C:\DataSYREBEX.MDB. Unlike the
            ' check below, this Data Source is not quoted.
            arg01 = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source =" & Cfg.DataPath & "SYREBEX.MDB; Jet OLEDB:Engine Type= 5"


            Cat = New ADOX.Catalog
            ' Catalog.Create raises an error if SYREBEX.MDB already exists. The outer Catch swallows
            ' it and skips every step, so an existing file is never overwritten or extended.
            ' Callers must remove or rename the old file first if a fresh one is wanted.
            Cat.Create(arg01)

            'システム
            Tbl = New ADOX.Table
            ' This and every later name must be distinct. Appending a second table with the same
            ' name fails and ends the run through the outer Catch.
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
                tblAppend(Tbl, "Lank1", 10)
                tblAppend(Tbl, "Lank2", 10)
                tblAppend(Tbl, "DMResign", 2)
                tblAppend(Tbl, "MotiveCode", 10)
                tblAppend(Tbl, "MotiveMemo", 100)
                tblAppend(Tbl, "Class1Code", 10)
                tblAppend(Tbl, "Class2Code", 10)
                tblAppend(Tbl, "Class3Code", 10)
                tblAppend(Tbl, "PointMode", 2)
                tblAppend(Tbl, "Point", 10)
                tblAppend(Tbl, "TaxMode", 2)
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

                tblAppend(Tbl, "Index", 10)
                tblAppend(Tbl, "Code", 10)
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

                tblAppend(Tbl, "WorkTime", 10)
                tblAppend(Tbl, "MinTotal", 20)

                tblAppend(Tbl, "Nebiki1", 20)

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

                tblAppend(Tbl, "Index", 50)
                tblAppend(Tbl, "Date", 30)
                tblAppend(Tbl, "Time", 30)
                tblAppend(Tbl, "WorkTime", 30)
                tblAppend(Tbl, "TksCode", 10)
                tblAppend(Tbl, "TksName", 50)
                tblAppend(Tbl, "StaffCode", 10)
                tblAppend(Tbl, "SectionCode", 10)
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

End Module
