' Picks windows, images, colors and text settings according to the edition number in
' Cfg.ClientProductMode. ProductMode_Setting writes that number and the product strings, starting
' from edition 4 defaults and switching to edition 3 values when a marker file sits in the startup
' folder. ProductMode_GetNumber reads the marker files itself and then calls ProductMode_Setting.
' The other members only read Cfg.ClientProductMode when they are called, so what they return
' depends on whether ProductMode_Setting has already run. Edition 3 gets the pj resources, and
' every other value falls back to the sm5/sm6 defaults.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Bas_010OEM

    ''' <summary>
    ''' Edition 2 opens the zalvinia variant of the start image dialog, and any other value opens
    ''' Wnd_SystemInitImg. In both cases the dialog is modal and gets Owner, p2 and p3 unchanged.
    ''' </summary>
    Public Sub ProductMode_Wnd_SystemInitImg(Owner As System.Windows.Forms.IWin32Window, p2 As Integer, p3 As Integer)

        Select Case Cfg.ClientProductMode
            Case 2

                Dim initImgForZalvinia As New Wnd_SystemInitImg_for_zalvinia
                initImgForZalvinia.ShowDialog(Owner, p2, p3)


            Case Else


                Dim initImg As New Wnd_SystemInitImg
                initImg.ShowDialog(Owner, p2, p3)

        End Select


    End Sub


    ''' <summary>
    ''' Every edition uses Wnd_Uri (edition 2 is never set).
    ''' </summary>
    Public Sub ProductMode_Wnd_Uri_Show(p2 As Integer, p3 As String, p4 As String)
        Select Case Cfg.ClientProductMode
            Case Else

                Dim uriWnd As New Wnd_Uri
                uriWnd.Show(p2, p3, p4)

        End Select

    End Sub

    ''' <summary>
    ''' Every edition opens the same customer window Wnd_Tks (the edition copies Wnd_Tks_for_Pj and
    ''' Wnd_Tks_for_zalvinia are not built).
    ''' </summary>
    Public Sub ProductMode_Wnd_Tks_Show(p2 As Integer, p3 As String, Tel1 As String, Tel2 As String, Tel3 As String)

        Select Case Cfg.ClientProductMode
            Case 2
                Dim tksForZalvinia As New Wnd_Tks
                tksForZalvinia.Show(p2, p3, Tel1, Tel2, Tel3)
            Case 3
                Dim tksForPj As New Wnd_Tks
                tksForPj.Show(p2, p3, Tel1, Tel2, Tel3)

            Case Else
                Dim tksForPj As New Wnd_Tks
                tksForPj.Show(p2, p3, Tel1, Tel2, Tel3)
        End Select

    End Sub

    ''' <summary>
    ''' Each branch builds a new Wnd_Tks and returns the DialogResult of its ShowDialog, so the
    ''' edition never changes which window opens or how the result is produced.
    ''' </summary>
    Public Function ProductMode_Wnd_Tks_ShowDialog(Owner As System.Windows.Forms.IWin32Window, p3 As Integer, p4 As String) As System.Windows.Forms.DialogResult
        Select Case Cfg.ClientProductMode
            Case 2
                Dim tksForZalvinia As New Wnd_Tks
                Return tksForZalvinia.ShowDialog(Owner, p3, p4)

            Case 3
                Dim tksForPj As New Wnd_Tks
                Return tksForPj.ShowDialog(Owner, p3, p4)

            Case Else
                Dim tksForPj As New Wnd_Tks
                Return tksForPj.ShowDialog(Owner, p3, p4)

        End Select

    End Function

    ''' <summary>
    ''' The icon starts as sm5icon and only edition 3 replaces it with pj_icon. The empty Case Else
    ''' leaves edition 2, edition 4 and any other value on the default.
    ''' </summary>
    Public Function ProductMode_SetIcon() As System.Drawing.Icon  'ICONの出し分け

        Dim SetIcon As System.Drawing.Icon
        SetIcon = My.Resources.sm5icon

        Select Case Cfg.ClientProductMode

            Case 3
                SetIcon = My.Resources.pj_icon
            Case Else

        End Select

        Return SetIcon

    End Function

    ''' <summary>
    ''' Case 4 assigns the same image as the default, so only edition 3 changes the result. For
    ''' example, 3 gives pj_side, while 2 or 4 give sm5menu.
    ''' </summary>
    Public Function ProductMode_SetMenuImg() As System.Drawing.Image

        Dim SetImg As System.Drawing.Image
        SetImg = My.Resources.sm5menu

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = My.Resources.pj_side
            Case 4
                SetImg = My.Resources.sm5menu

        End Select

        Return SetImg

    End Function

    ''' <summary>
    ''' Gives the first menu color: SteelBlue by default and SeaGreen for edition 3.
    ''' </summary>
    Public Function ProductMode_SetMenuImgColor1() As System.Drawing.Color

        Dim SetImg As System.Drawing.Color
        SetImg = System.Drawing.Color.SteelBlue

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = System.Drawing.Color.SeaGreen
            Case 4
                SetImg = System.Drawing.Color.SteelBlue

        End Select

        Return SetImg

    End Function

    ''' <summary>
    ''' Gives the second menu color: DodgerBlue by default and SeaGreen for edition 3. In edition 3
    ''' both menu colors are the same SeaGreen.
    ''' </summary>
    Public Function ProductMode_SetMenuImgColor2() As System.Drawing.Color

        Dim SetImg As System.Drawing.Color
        SetImg = System.Drawing.Color.DodgerBlue

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = System.Drawing.Color.SeaGreen
            Case 4
                SetImg = System.Drawing.Color.DodgerBlue

        End Select

        Return SetImg

    End Function


    ''' <summary>
    ''' Follows the same default-then-override pattern as the menu image. Edition 3 gets pj_start,
    ''' and every other value gets sm5opening.
    ''' </summary>
    Public Function ProductMode_SetOpenningImg() As System.Drawing.Image

        Dim SetImg As System.Drawing.Image
        SetImg = My.Resources.sm5opening

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = My.Resources.pj_start
            Case 4
                SetImg = My.Resources.sm5opening

        End Select
        Return SetImg

    End Function

    ''' <summary>
    ''' Edition 3 gets pj_end, and every other value gets sm5ending. The Case 4 line repeats the
    ''' default.
    ''' </summary>
    Public Function ProductMode_SetEndingImg() As System.Drawing.Image

        Dim SetImg As System.Drawing.Image
        SetImg = My.Resources.sm5ending

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = My.Resources.pj_end
            Case 4
                SetImg = My.Resources.sm5ending


        End Select

        Return SetImg

    End Function

    ''' <summary>
    ''' Edition 3 gets pj_purchace, and every other value gets sm6purchace.
    ''' </summary>
    Public Function ProductMode_SetPurchase() As System.Drawing.Image

        Dim SetImg As System.Drawing.Image
        SetImg = My.Resources.sm6purchace

        Select Case Cfg.ClientProductMode

            Case 3
                SetImg = My.Resources.pj_purchace
            Case 4
                SetImg = My.Resources.sm6purchace


        End Select

        Return SetImg

    End Function

    ''' <summary>
    ''' Defaults are written first and are replaced only when QUADABEX.txt exists. ZALVINIA.txt is
    ''' not checked, so edition 2 keeps the default names and web addresses.
    ''' </summary>
    Public Sub ProductMode_Setting()

        ' These are the edition 4 values. They stay in effect unless the marker file checked
        ' further down exists.
        Cfg.ClientStoreName = "HONBU"
        Cfg.ClientProductMode = 4

        APPNAME = "MITEBEX Salon Manager"
        INDEXPAGE = "http://product-home.example/"
        INDEXMANUALPAGE = "http://product-home.example/indexmanual.html"
        MARKETINFOMATINMAIL = "info@product-home.example"
        MARKETINFOMATINSUBJECT = "【SALON6】"
        MARKETINFOMATINFROM = "NJCマーケティング情報"
        PAYURL = "http://product-home.example/indexpaymentinit.html"
        INDEXVERSIONUPPAGE1 = "http://store.product-home.example/?pid=57037182"
        INDEXVERSIONUPPAGE2 = "http://store.product-home.example/?pid=57037300"

        ' The store file only replaces the store name. It is read before the QUADABEX.txt check,
        ' so when both files exist the name ends up as "PARTNER STORE" and the file's text is
        ' discarded.
        If LenDir(Application.StartupPath & "\SM5STORE.txt") = True Then

            ' Trailing line breaks in the file are removed from the store name. Encoding.Default
            ' is the system ANSI code page.
            Using objfile As System.IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\SM5STORE.txt", System.Text.Encoding.Default)
                ' Only CR and LF are trimmed, and only at the end. Trailing spaces and any line
                ' breaks inside the text stay, so "Shop A \r\n" becomes "Shop A ".
                Cfg.ClientStoreName = objfile.ReadToEnd.TrimEnd(VB.ControlChars.Cr, VB.ControlChars.Lf)
                objfile.Close()
            End Using

        End If

        ' This marker overrides every default written above, including the store name and the
        ' edition number.
        If LenDir(Application.StartupPath & "\QUADABEX.txt") = True Then
            Cfg.ClientStoreName = "PARTNER STORE"
            Cfg.ClientProductMode = 3

            APPNAME = "PJ顧客管理"
            INDEXPAGE = "http://partner-site.example/kanri.html"
            INDEXMANUALPAGE = "http://product-home.example/pj/manual.html"
            MARKETINFOMATINMAIL = "support@partner-site.example"
            MARKETINFOMATINSUBJECT = "【PJ顧客管理】"
            MARKETINFOMATINFROM = "PJマーティング情報"
            PAYURL = "http://partner-site.example/kanri.html"
            INDEXVERSIONUPPAGE1 = "http://partner-site.example/kanri.html"
            INDEXVERSIONUPPAGE2 = "http://partner-site.example/kanri.html"

        End If

    End Sub

    ''' <summary>
    ''' ZALVINIA.txt is tested first, so the result is 2 when both marker files exist. With neither
    ''' file the result is 4.
    ''' </summary>
    Public Function ProductMode_GetNumber() As Integer
        ' The default of 4 is returned when neither marker file is found.
        Dim RecMode As Integer = 4

        If LenDir(Application.StartupPath & "\ZALVINIA.txt") = True Then
            RecMode = 2
        ElseIf LenDir(Application.StartupPath & "\QUADABEX.txt") = True Then
            RecMode = 3
        End If

        ' This runs after RecMode is decided and sets Cfg.ClientProductMode to 4 or 3. So when
        ' ZALVINIA.txt exists, the returned 2 differs from the value this call leaves in
        ' Cfg.ClientProductMode.
        ProductMode_Setting()

        Return RecMode

    End Function

    ''' <summary>
    ''' Returns the same program name for every edition. Cfg.ClientProductMode is not read here.
    ''' </summary>
    Public Function ProductMode_GetSupportProgramName() As String

        Return "njcsupport.exe"

    End Function


    ''' <summary>
    ''' Editions 3 and 4 both open Wnd_MainSub_Prn_SM5STI, and any other value, 2 included, opens
    ''' Wnd_MainSub_Prn. The calling Wnd_MainSub is passed as the dialog owner together with p2 and
    ''' p3.
    ''' </summary>
    Public Sub ProductMode_MainSub_Prn(wnd_MainSub As Wnd_MainSub, p2 As Integer, p3 As Integer)

        Select Case Cfg.ClientProductMode
            Case 3
                Dim wnd As New Wnd_MainSub_Prn_SM5STI
                wnd.ShowDialog(wnd_MainSub, p2, p3)
            Case 4
                Dim wnd As New Wnd_MainSub_Prn_SM5STI
                wnd.ShowDialog(wnd_MainSub, p2, p3)
            Case Else
                Dim wnd As New Wnd_MainSub_Prn
                wnd.ShowDialog(wnd_MainSub, p2, p3)
        End Select

    End Sub

End Module
