Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Management                  'WMI関連（シリアル番号）


Partial Module Bas_000Main

    '================================================
    '予約データ
    '================================================
    Structure ReserveDataType
        ''' <summary>
        ''' Dates, times and codes are stored as text, so comparisons and arithmetic on them depend
        ''' on the format callers write.
        ''' </summary>
        Dim IndexCode As String          'INDEXコード
        Dim Date1 As String              '日付
        Dim StartTime As String          '開始時間
        Dim EndTime As String           '終了時間
        Dim TksCode As String            'お客様コード
        Dim TksName As String            '名称
        Dim StaffCode As String          '担当者コード
        Dim SectionCode As String
        Dim Memo As String               'メモ
        Dim x0 As Integer       'X軸
        Dim x1 As Integer       'X軸
        Dim y0 As Integer       'Y軸
        Dim y1 As Integer       'Y軸
    End Structure

    'お客様リスト表示用
    Structure TKSDMLISTDATATYPE
        ''' <summary>
        ''' Sort keys are strings, and compared as text "10" comes before "9". Numeric keys need a
        ''' fixed width to order correctly.
        ''' </summary>
        Dim SortIndex1 As String               '並び替えインデックス1
        Dim SortIndex2 As String               '並び替えインデックス2
        Dim SortIndex3 As String               '並び替えインデックス3
        Dim SortIndex4 As String               '並び替えインデックス4
        Dim SortIndex5 As String               '並び替えインデックス5
        Dim SortIndex6 As String               '並び替えインデックス6
        Dim IndexCode As String                'インデックス認識コード
        Dim Code As String                     'コード
        Dim KarteNo As String                  'カルテ番号
        Dim Resign As String                   '削除
        Dim Name As String                     '名称
        Dim Keisyo As String                   '敬称
        Dim Kana As String                     'フリガナ
        Dim BDay As String                     '誕生日
        Dim BDayYear As String                     '誕生日　年
        Dim BDayMonth As String                     '誕生日　月
        Dim BDayDay As String                     '誕生日　日
        Dim BDayOld As String                 '年齢
        Dim Sex As String                      '性別
        Dim Class1Code As String               '分類１
        Dim Class2Code As String               '分類２
        Dim Class3Code As String                     '分類３
        Dim StaffCode As String                     '担当者コード
        Dim SectionCode As String
        Dim FirstDate As String               '初回来店日
        Dim LastDate As String                 '最終来店日
        Dim NextDate As String                 '来店予定日
        Dim AveTanka As String                 '平均単価
        Dim AveWorkTime As String                 '平均勤務時間
        Dim AveTime As String                 '平均時間
        Dim Point As String               '獲得ポイント
        Dim Lank1 As String               '会員レベル
        Dim Lank2 As String               '会員レベル
        Dim Tel As String               'TEL
        Dim Fax As String
        Dim HandyPhone As String
        Dim ZipCode As String             '郵便番号
        Dim Addr1 As String           '住所１
        Dim Addr2 As String           '住所２
        Dim Mail1 As String             'メールアドレス
        Dim Mail1Resign As String
        Dim Mail2 As String             'メールアドレス２
        Dim Mail2Resign As String
        Dim DMResign As String             'DM不要
        Dim Bikou As String               '備考
        Dim FamilyBikou As String               '家族備考
        Dim MotiveCode As String               '顧客動機コード
        Dim MotiveMemo As String
        Dim ChkBikou As String               '備考チェック
        ''' <summary>
        ''' Copying this structure copies only the reference to UD, so both copies edit the same
        ''' elements. The field stays Nothing until it is sized with ReDim.
        ''' </summary>
        Dim UD() As TKSDMLISTDATA_URITYPE          '売上データ
        ''' <summary>
        ''' This count is kept apart from UD and nothing here links the two, so code that resizes UD
        ''' must update UDSize as well.
        ''' </summary>
        Dim UDSize As Integer                      '売上データサイズ
        ''' <summary>
        ''' The visit count is numeric here, while TotalKaisu is held as text.
        ''' </summary>
        Dim RaitenKaisu As Integer
        Dim TotalKaisu As String
    End Structure

    ''' <summary>
    ''' One sales line attached to a listed customer through UD. It holds item codes and names only,
    ''' no amounts.
    ''' </summary>
    Structure TKSDMLISTDATA_URITYPE
        Dim ID As String
        Dim Date1 As String        '伝票日付
        Dim ItemClass1 As String        '分類コード１
        Dim ItemClass2 As String        '分類コード２
        Dim ItemCode As String        '項目コード
        Dim ItemName As String 	        '項目名
    End Structure


    ''' <summary>
    ''' The slip fields here also appear on every URIDENTYPE line, so a header change must be kept
    ''' in step with its lines.
    ''' </summary>
    Structure URIDENHEADERTYPE              '伝票ヘッダー
        Dim IndexCode As String          'INDEXコード
        Dim DenNum As String             '伝票番号
        Dim Date1 As String              '日付
        Dim TksCode As String            'お客様コード
        Dim StaffCode As String          '担当者コード
        Dim HelpStaff As String          '担当者コード
        Dim SectionCode As String
        Dim Genkin As String             '現金決済
        Dim UriClass As String           '売上分類
        Dim Wt1h As String               '時間
        Dim Wt1m As String               '分
        Dim Wt2h As String               '時間
        Dim Wt2m As String               '分
        Dim Wt As String                 '時間
        Dim Kingaku As String            '金額
    End Structure

    ''' <summary>
    ''' One line item that carries its own copy of the slip fields, so a line can be read without
    ''' its header record.
    ''' </summary>
    Structure URIDENTYPE                    '伝票データ
        Dim IndexCode As String          'INDEXコード
        Dim RefIndex As String
        Dim DenNum As String             '伝票番号
        Dim Date1 As String              '日付
        Dim TksCode As String            'お客様コード
        Dim StaffCode As String          '担当者コード
        Dim HelpStaff As String          '担当者コード
        Dim SectionCode As String
        Dim Genkin As String             '現金決済
        Dim UriClass As String           '売上分類
        Dim ItemCode As String           '売上項目コード
        Dim ItemClass1Code As String           '売上項目コード
        Dim ItemClass2Code As String           '売上項目コード
        Dim Flag As String            'チェック
        Dim ZeiKubun As String           '課税区分
        Dim PKubun As String             '分配区分
        Dim P As String                  '分配計算中の％
        Dim WariMode As String           '分配モード
        Dim WariPar As String            '分配パラメータ
        Dim P1 As String                  '分配１
        Dim P2 As String                  '分配２
        Dim ItemName As String           '名称
        Dim Suryo As String              '数量
        Dim Point As String              'ポイント
        Dim Unit As String           '数量
        Dim Tanka As String              '単価
        Dim Kingaku As String            '金額
    End Structure

    ''' <summary>
    ''' Customer data copied onto a slip. The birthday is held both in parts and as BDay, and none
    ''' of these fields is derived from another here.
    ''' </summary>
    Structure URIDENTKSTYPE                 '売上データのお客様データ
        Dim Name As String               '名前
        Dim Kana As String               'フリガナ
        Dim Name2 As String              '連名
        Dim B1 As String               '誕生日
        Dim B2 As String               '誕生日
        Dim B3 As String               '誕生日
        Dim BDay_Year As String               '誕生日
        Dim BDay_Month As String               '誕生日
        Dim BDay_Day As String               '誕生日
        Dim BDay As String               '誕生日
        Dim YOld As String               '年齢
        Dim Lank1 As String              '会員レベル
        Dim Lank2 As String              '会員レベル
        Dim DefKeisyo As String
        Dim DefP As String
    End Structure

    Structure URIDENCALCDATASUBTYPE         'ー伝票計算表示データ
        Dim ItemCode As String           '売上項目コード
        Dim ItemClass1Code As String           '売上項目コード
        Dim ItemClass2Code As String           '売上項目コード
        Dim Flag As String               'チェック
        Dim ZeiKubun As String           '課税区分
        Dim PKubun As String          '分配区分
        Dim P As String        '分配
        Dim WariMode As String        '分配モード
        Dim WariPar As String        '分配パラメータ
        Dim P1 As String        '分配
        Dim P2 As String        '分配
        Dim ItemName As String           '名称
        Dim Suryo As String              '数量
        Dim Point As String              'ポイント
        Dim Unit As String               '数量
        Dim Tanka As String              '単価
        Dim Kingaku As String            '金額
        Dim CminKingaku As String        '消費税の込み金額
        Dim CKingaku As String        '消費税込み計算＋分配金額
    End Structure

    ''' <summary>
    ''' This is a whole slip as calculated for display: header, work times, bottom totals and the
    ''' line array D. All amounts are text, so under Option Strict Off any arithmetic converts them
    ''' implicitly and fails at run time on non-numeric text.
    ''' </summary>
    Structure URIDENCALCDATATYPE            'ー伝票計算表示データ
        '--------------------------------------- ヘッダー
        Dim IndexCode As String          'INDEXコード
        Dim DenNum As String             '伝票番号
        Dim Date1 As String              '日付
        ''' <summary>
        ''' WeekDay holds the number and WeekDayStr the text for the visit list; they are set
        ''' separately and must agree.
        ''' </summary>
        Dim WeekDay As Integer      '曜日
        Dim WeekDayStr As String      '来店リスト表示用
        Dim TksCode As String            'お客様コード
        Dim StaffCode As String          '担当者コード
        Dim HelpStaff As String          '担当者コード
        Dim SectionCode As String
        Dim Genkin As String             '現金決済
        Dim UriClass As String           '売上分類
        '--------------------------------------- ヘッダー
        Dim Wt1h As String               '時間
        Dim Wt1m As String               '分
        Dim Wt2h As String               '時間
        Dim Wt2m As String               '分
        Dim WorkTime As String           '勤務時間
        Dim MinKingaku As String         '最小勤務時間の摘要のみ
        '--------------------------------------- 下部
        Dim Nebiki1 As String        '値引き１
        Dim Tax As String
        Dim Nebiki2 As String        '消費税込み値引き２
        Dim Kingaku As String    '消費税込み値引き２後の口座引き落とし額
        Dim CMinTotal As String        '消費税込み最小勤務時間の下部表示額
        Dim CTotal As String        '消費税込み合計額
        '--------------------------------------- 売上明細
        Dim D() As URIDENCALCDATASUBTYPE
        ''' <summary>
        ''' This is the number of entries used in D. D stays Nothing until sized, and copies of this
        ''' structure share the same D array.
        ''' </summary>
        Dim DSize As Integer                           '売上データサイズ
    End Structure

End Module
