Partial Public Class Wnd_Tks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field is a String, so dates, counts, times and amounts stay as text and must be parsed
    ''' before any arithmetic. As a Structure, assignment copies the whole record, and unset fields
    ''' are Nothing.
    ''' </summary>
    Public Structure TKS_DATA_FORMAT
        Dim Resign As String              'レジNo
        Dim Lank1Code As String           'ランク１ｺｰﾄﾞ
        Dim Lank2Code As String           'ランク２ｺｰﾄﾞ
        Dim FirstDate As String                 '対象日   先頭日付
        Dim LastDate As String                  ' 対象日   最終日時
        Dim TotalRaiten As String              '合計来店者数
        Dim AveDate As String                  '平均来店日数
        Dim AveYoubi As String                 '平均来店曜日
        Dim AveTime As String                  '平均来店時間
        Dim AveWorkTime As String                     '     平均稼動時間
        Dim AveTanka As String              '　　　　　　　　　　平均単価
        Dim TotalKingaku As String             '         　　　　　　　　　　　　　　　 来店時大計金額
        Dim KikanKingaku As String                     ' 来店時最終金額
        Dim NextDate As String                  ' 次回来店予定日   先頭日付
        Dim NextTime As String                 ' 次回来店予定日   最終日時
        Dim NextWorkTime As String              '　　　　　　 　 次回来店稼動時間
    End Structure


End Class
