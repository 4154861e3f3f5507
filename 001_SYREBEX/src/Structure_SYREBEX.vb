Option Strict Off
Option Explicit On

Module Structure_SYREBEX

    '================================================
    '顧客集計データ（UriCalcMain）
    '================================================
    ''' <summary>
    ''' Code を入れて UriCalcMain に渡すと、残りの項目に集計結果が入り [Tks] にも書き込まれる。
    ''' 日付は yyyy/MM/dd、金額・回数・時間（分）は数字だけの文字列。
    ''' </summary>
    Structure TKSCALCTYPE
        Dim Code As String                'お客様コード
        Dim FirstDate As String           '初回来店日
        Dim LastDate As String            '最終来店日
        Dim KikanRaiten As String         '期間内来店回数
        Dim TotalRaiten As String         '累計来店回数
        Dim AveDate As String             '平均来店間隔（日）
        Dim AveYoubi As String            'よく来る曜日（0:日～6:土）
        Dim AveTime As String             '平均来店時刻
        Dim AveWorkTime As String         '平均施術時間（分）
        Dim AveTanka As String            '平均客単価
        Dim TotalKingaku As String        '累計金額
        Dim KikanKingaku As String        '期間内金額
        Dim NextDate As String            '来店予定日
        Dim NextTime As String            '来店予定時刻
        Dim NextWorkTime As String        '予定施術時間（分）
        Dim Lank1 As String               '来店ランク
        Dim Lank2 As String               '金額ランク
    End Structure

End Module
