Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------
    ' 新しい行の各列（2～38）にデフォルト値の文字を入れる
    ' OptionForm がモード "0" で保存した ScriptSetting の値を、OptionForm.SaveSettingForm がモード "1"～"7" で
    ' 行に書くのと同じ文字にする。キーが無いときは OptionForm.Load / .GetCheckBox / .DeviceLists が読むときの既定値を使う。
    ' 行の今の値で決まるところは、ここで先に作った列の値で決める。0, 1, 17 は AddFiles が入れる
    '-----------------------------------------------------------------------
    Private Function DefaultSubItems() As String()
        Dim sItem(38) As String
        Dim i As Integer
        Dim iVer As Integer = SelectedCAD()

        For i = 2 To 38
            sItem(i) = STR_ENB_TEXT
        Next

        '--- 印刷（モード "1"：2～14） ---
        sItem(2) = ChgModelString(DefReg("Layout", "Model"))
        Dim bModel As Boolean = (sItem(2) = "Model")
        sItem(3) = DefReg("OutPutDevice", "")
        sItem(4) = DefReg("Paper", "")
        If sItem(3) = "" Or sItem(4) = "" Then DefPrinter(sItem(3), sItem(4))
        sItem(5) = DefCheckRadio("Millimeter", "True", "MillimeterMM", "True", "ミリ", "インチ")
        sItem(6) = DefCheckRadio("HighWide", "True", "HighWideHight", "True", "縦", "横")
        sItem(7) = DefCheckRadio("UpDown", "True", "UpDownYes", "False", "はい", "いいえ")

        ' 印刷範囲：保存されていなければ ComboBox4 の 3 番目（オブジェクト範囲）。
        ' 図面範囲はモデルの行、レイアウトはレイアウトの行にだけ書かれる
        Dim sView As String = DefReg("View", "")
        If sView = "" Then sView = "オブジェクト範囲"
        Select Case sView
            Case "ビュー"
                sItem(8) = sView & "/" & DefReg("WindowName", "")
            Case "窓"
                ' 左下（txtView1, txtView3）/右上（txtView2, txtView4）。既定値はデザイナーの値
                sItem(8) = sView & "/" & DefCorner("WindowLeftX", "0") & "," & DefCorner("WindowLeftY", "0") & _
                           "/" & DefCorner("WindowRightX", "210") & "," & DefCorner("WindowRightY", "297")
            Case "図面範囲"
                If bModel Then sItem(8) = sView
            Case "レイアウト"
                If Not bModel Then sItem(8) = sView
            Case Else
                sItem(8) = sView
        End Select

        ' 印刷尺度：1 未満は "1"。右辺が ComboBox5 の尺度（OptionForm.Constructor の Measure2）にあると、
        ' OptionForm.Load がその尺度を選ぶので左辺は "1" になる
        If DefChecked("Measure", "True") Then
            If DefChecked("MeasureFit", "1", True) Then
                sItem(9) = "Fit"
            Else
                Dim sScale() As String = {DefReg("Measure1", "1"), DefReg("Measure2", "1")}
                For i = 0 To 1
                    If Not IsNumeric(sScale(i)) OrElse CDbl(sScale(i)) < 1 Then sScale(i) = "1"
                Next
                If Array.IndexOf(Split("1 2 4 8 10 12 16 20 24 30 32 40 48 50 64 96 100 128 192 384 768 1536"), sScale(1)) >= 0 Then sScale(0) = "1"
                sItem(9) = sScale(0) & "=" & sScale(1)
            End If
        End If

        ' 印刷オフセット：印刷範囲がレイアウトなら中心は使えない（OptionForm.DeviceLists が chkCenter を外す）
        If DefChecked("Offset", "True") Then
            If DefChecked("OffsetCenter", "1", True) And sItem(8) <> "レイアウト" Then
                sItem(10) = "Center"
            Else
                sItem(10) = Format(Val(DefReg("OffsetX", "0.00")), "0.00") & "," & Format(Val(DefReg("OffsetY", "0.00")), "0.00")
            End If
        End If

        ' 印刷スタイル：保存されていなければ ComboBox2 の 2 番目（None）
        sItem(11) = DefReg("StyleTable", "")
        If sItem(11) = "" Then sItem(11) = "None"
        sItem(12) = DefCheckRadio("LineBorder", "True", "LineBorderYes", "True", "使用", "不使用")

        ' モデル：CheckBox5 の表題は CAD のバージョンで決まり、0～2 以外（未設定の -1 も）は 4 択の
        ' シェーディング印刷、0～2 は はい/いいえ。LineShadowYes は OptionForm.GetCheckBox と同じに読む。
        ' -3（レンダリング）は、読み込み中は RadioButton14.Visible が False なので RadioButton11 になる
        ' レイアウト：隠線|尺度|最後（新しい行には "|" が無いので、チェックなしも中間も "---"）
        If bModel Then
            If DefChecked("LineShadow", "True") Then
                Dim iRadio As Integer           ' 0～2 = RadioButton11～13
                Dim bShade As Boolean = (iVer < 0 Or iVer > 2)
                Select Case DefReg("LineShadowYes", "-1")
                    Case "1", "-3" : iRadio = 0
                    Case "-2" : iRadio = If(bShade, 2, 0)
                    Case Else : iRadio = 1
                End Select
                Dim sShade() As String = {"隠線処理", "表示どおり", "ワイヤフレーム"}
                If bShade Then
                    sItem(13) = sShade(iRadio)
                Else
                    sItem(13) = If(iRadio = 0, "はい", "いいえ")
                End If
            End If
        Else
            sItem(13) = DefCheckRadio("PlotHidden", "1", "PlotHiddenYes", "0", "隠線処理する", "隠線処理しない", True) & "|" & _
                        DefCheckRadio("ScaleLineweights", "1", "ScaleLineweightsYes", "0", "尺度変更する", "尺度変更しない", True) & "|" & _
                        DefCheckRadio("DrawViewportsFirst", "1", "DrawViewportsFirstYes", "0", "最後に印刷する", "最後に印刷しない", True)
        End If
        sItem(14) = DefCheckText("FileSave", "0", DefCheckText("FileSavePrint", "True", "はい", "はい(印刷しない)"), "いいえ", True)

        '--- スライドショー（モード "3"：15～16） ---
        ' NumUPTime はデザイナーの 3.0 から始まり、同じ値や範囲（0～32）外の値を入れても変わらない
        Dim dTime As Decimal = 3
        If IsNumeric(DefReg("SlideShowTime", "30")) Then dTime = CDec(DefReg("SlideShowTime", "30")) / 10
        If dTime = 3 Or dTime < 0 Or dTime > 32 Then sItem(15) = "3.0秒" Else sItem(15) = dTime & "秒"
        ' 1～3 以外は rdoZoom1（デザイナーでチェック済み）のまま
        Select Case DefReg("SlideShowZoom", "1")
            Case "2" : sItem(16) = "図面全体"
            Case "3" : sItem(16) = "オブジェクト範囲"
            Case Else : sItem(16) = "保存された状態"
        End Select

        '--- 変換（モード "2"：18） ---
        ' CAD のバージョンの一覧（OptionForm.DeviceLists CmbDataSet）に無い形式は AutoCAD 2000 になる。
        ' iYears = 一覧にある最後の年の番号
        Dim sYear() As String = {"2000", "2004", "2007", "2010", "2013", "2016", "2019"}
        Dim iYears As Integer
        Select Case iVer
            Case -1 To 17 : iYears = Math.Max(iVer, 0) \ 3
            Case 21 To 35 : iYears = (iVer - 18) \ 3
            Case Else : iYears = 6
        End Select
        Dim sData As String = DefReg("cmbData", STR_CAD2000)
        sItem(18) = STR_CAD2000
        For i = 0 To iYears
            If sData = "AutoCAD " & sYear(i) Or sData = "DXF " & sYear(i) Then sItem(18) = sData
        Next

        '--- テキスト置換（モード "4"：19～26） ---
        sItem(19) = DefCheckText("chkTextREP1", "True", "有効", "無効")
        sItem(20) = DefReg("TextReplace1", "")
        sItem(21) = DefReg("TextReplace2", "")
        sItem(22) = DefCheckText("chkTextREP2", "False", "有効", "無効")
        sItem(23) = DefReg("TextReplace3", "")
        sItem(24) = DefReg("TextReplace4", "")
        sItem(25) = DefCheckText("chkBigSmall", "False", "区別する", "区別しない")
        sItem(26) = DefCheckText("chkWord", "False", "単語単位", "一部のみ")

        '--- ファイル名の変更（モード "5"：27～29）。新しい名前はファイル名が分からないので「変わらない」 ---
        sItem(27) = DefReg("FileRename1", "")
        sItem(28) = DefReg("FileRename2", "")
        sItem(29) = "----"

        '--- ファイルサイズ縮小（モード "6"：30～31） ---
        Dim sKind() As String = {"ブロック", "寸法", "画層", "線種", "印刷", "シェイプ", "文字", "マルチライン"}
        If Not DefChecked("CheckBox20", "True") Then
            For i = 0 To 7
                sKind(i) = DefCheckText("CheckBox" & (21 + i), "False", sKind(i), "--")
            Next
        End If
        sItem(30) = Join(sKind, "・")
        sItem(31) = DefCheckText("CheckBox30", "False", "する・" & DefReg("cmbLyDel", "3"), "しない")

        '--- 加算（モード "7"：32～38） ---
        ' ラジオボタンは OptionForm.GetCheckBox の順に読む：RadioButton24 の既定値は RadioButton23 を読んだ後の状態。
        ' どちらも外れていれば 32 と 38 は "---"
        Dim bMulti As Boolean = DefChecked("RadioButton23", "False")
        If DefChecked("RadioButton24", CStr(Not bMulti)) Then
            sItem(32) = "テキスト"
            sItem(38) = DefReg("ComboBox8", "2.5") & "・" & DefReg("ComboBox12", "0")
        ElseIf bMulti Then
            Dim bMin As Boolean = DefChecked("RadioButton41", "True") And Not DefChecked("RadioButton42", "False")
            sItem(32) = "マルチテキスト"
            sItem(38) = DefCheckText("CheckBox43", "False", If(bMin, "最小-", "固定-") & DefReg("ComboBox13", "1"), STR_ENB_TEXT) & "・" & _
                        DefCheckText("CheckBox44", "False", DefReg("ComboBox14", "2.5"), STR_ENB_TEXT) & "・" & _
                        DefCheckText("CheckBox45", "False", DefReg("ComboBox15", "0"), STR_ENB_TEXT) & "・" & _
                        DefCheckText("CheckBox46", "False", DefReg("ComboBox16", "0"), STR_ENB_TEXT)
        End If
        sItem(33) = DefCheckText("CheckBox40", "False", "する", "しない")
        sItem(34) = DefReg("ComboBox21", "0") & "・" & DefReg("ComboBox22", "0") & "・" & DefReg("ComboBox23", "100") & "・" & DefReg("ComboBox24", "0")
        sItem(35) = DefReg("ComboBox9", "") & "・" & DefReg("ComboBox10", "001") & "・" & DefReg("ComboBox11", "")
        sItem(36) = DefCheckText("CheckBox41", "False", DefReg("ComboBox6", "Standard"), STR_ENB_TEXT)
        ' ComboBox7 はデザイナーで RadioButton24 がチェックされたときに先頭（左上）が選ばれる
        sItem(37) = DefCheckText("CheckBox42", "False", DefReg("ComboBox7", "左上"), STR_ENB_TEXT)

        Return sItem
    End Function

    ' ScriptSetting のキーを読む
    Private Function DefReg(ByVal sKey As String, ByVal sDefault As String) As String
        Return GetSetting(Application.ProductName, STR_REG_SCR, sKey, sDefault)
    End Function

    ' チェックボックス・ラジオボタンのキーがチェックありか。OptionForm と同じく CBool で読む。
    ' bState = True は CheckState の数値で読むキー（CType(…, CheckState) や = "1"）で、"1" だけがチェックあり
    ' （"2" の中間は、行の値を残す扱いなので新しい行ではチェックなしと同じにする）
    Private Function DefChecked(ByVal sKey As String, ByVal sDefault As String, Optional ByVal bState As Boolean = False) As Boolean
        If bState Then Return DefReg(sKey, sDefault) = "1"
        Return CBool(DefReg(sKey, sDefault))
    End Function

    ' チェックありなら sYes、なしなら sNo
    Private Function DefCheckText(ByVal sKey As String, ByVal sDefault As String, ByVal sYes As String, ByVal sNo As String, Optional ByVal bState As Boolean = False) As String
        If DefChecked(sKey, sDefault, bState) Then Return sYes
        Return sNo
    End Function

    ' チェックボックスとラジオボタンの組：チェックなしは "---"、ありはラジオボタンで sYes / sNo
    Private Function DefCheckRadio(ByVal sCheck As String, ByVal sCheckDefault As String, ByVal sRadio As String, ByVal sRadioDefault As String, _
                                   ByVal sYes As String, ByVal sNo As String, Optional ByVal bState As Boolean = False) As String
        Return DefCheckText(sCheck, sCheckDefault, DefCheckText(sRadio, sRadioDefault, sYes, sNo), STR_ENB_TEXT, bState)
    End Function

    ' 窓の座標：OptionForm.DeviceLists と同じく "0.######"（12.50 → 12.5）
    Private Function DefCorner(ByVal sKey As String, ByVal sDefault As String) As String
        Return Format(CSng(DefReg(sKey, sDefault)), "0.######")
    End Function

    ' 出力デバイスと用紙が保存されていないとき（OptionForm.DeviceLists CmbDataSet、OptionForm.Load）：
    ' 既定のプリンタがインストール済みの一覧にあればその名前、用紙はそのプリンタの既定の用紙。無ければ "---"
    Private Sub DefPrinter(ByRef sDevice As String, ByRef sPaper As String)
        Try
            Dim ps As New System.Drawing.Printing.PrinterSettings
            If sDevice = "" Then
                For Each sName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    If ps.IsDefaultPrinter And ps.PrinterName = sName Then sDevice = sName
                Next
            End If
            If sPaper = "" Then sPaper = ps.DefaultPageSettings.PaperSize.PaperName
        Catch ex As Exception
        End Try
        If sDevice = "" Then sDevice = STR_ENB_TEXT
        If sPaper = "" Then sPaper = STR_ENB_TEXT
    End Sub

End Class
