' Fills the option form when it loads, from saved registry settings read with GetSetting and from
' the rows of listFrm1. The saved OptionForm/WindowLoad value picks the mode. In "0" the full tab
' control edits defaults; in "1" to "7" one panel is moved onto the form, the tabs are hidden, and
' the panel shows the values of the rows. For each shown field, adjacent rows are compared column
' by column, and a field whose rows disagree gets STR_COMBOX_TEXT1 or an indeterminate check box.
' Modes "2" to "6" return early; the others run the later sections, which act for "0" and "1".
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills controls in a fixed order. First come the title and the mode's panel. For modes that
    ''' do not return early, layout, output device, text style, paper, offset, view and measure
    ''' follow, then GetCheckBox. Mode "1" also passes three combo boxes to WarnIfNotInList at the
    ''' end. Each section reads either saved registry values (mode "0") or the rows of listFrm1
    ''' (mode "1").
    ''' </summary>
    Private Sub OptionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any runtime error jumps to ErrHand. There, errors 5 and 76 resume at the statement after
        ' the one that failed, while any other error stops the load with a message box.
        On Error GoTo ErrHand

        Dim iACLT As Integer
        Dim i As Integer
        Dim iFirst As Integer
        Dim A1 As String = Nothing

        ' Tag holds 1 while this handler fills controls; it is set back to 0 after the last
        ' section and in ErrHand.
        Me.Tag = 1
        ' The form stays hidden while panels are moved and resized. Modes "2" to "6" show it just
        ' before their early return; the others show it at the end of the handler.
        Me.Visible = False

        ' Each of these controls gets its own new, empty ContextMenu, so right-clicking them shows
        ' no items instead of the control's built-in menu.
        cmbData.ContextMenu = New ContextMenu()
        ComboBox4.ContextMenu = New ContextMenu()
        ComboBox5.ContextMenu = New ContextMenu()
        cmbQuality.ContextMenu = New ContextMenu()
        cmbAutoCAD.ContextMenu = New ContextMenu()
        NumUPTime.ContextMenu = New ContextMenu()
        cmbProfile.ContextMenu = New ContextMenu()
        cmbAutoInput.ContextMenu = New ContextMenu()
        ComboBox7.ContextMenu = New ContextMenu()
        cmbScrSetting.ContextMenu = New ContextMenu()

        ' SET_SCRIPT_FLAG selects the mode for the whole handler. It is read as text with "0" as
        ' the default, and every Select Case on it below compares string literals, so only the
        ' exact texts "0" to "7" pick a branch. Any other value goes through Case Else and matches
        ' no mode-specific section.
        Dim SET_SCRIPT_FLAG As String = VB.GetSetting(Application.ProductName, "OptionForm", "WindowLoad", "0")

        '---  デフォルト
        sDefaultAutoCAD = VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1")

        '---  信頼済みパス用
        iACLT = CInt(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1"))
        ' Restores the tab last stored under OptionForm/TabPage. The tab control is hidden again
        ' in modes "1" to "7", so the restored page is seen in mode "0".
        TabControl1.SelectedIndex = CInt(VB.GetSetting(Application.ProductName, "OptionForm", "TabPage", "0"))
        '---  Auto
        chkAutoInput.Checked = CBool(VB.GetSetting(Application.ProductName, "ScriptSetting", "AutoInput", "True"))
        ' When no AutoInputText is saved, the fallback passed is the combo box's current text, so
        ' the text it already holds is kept.
        cmbAutoInput.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "AutoInputText", cmbAutoInput.Text)
        Label35.Text = "※  英数字を置換する時は" & vbNewLine & "長い文字列にすることをおすすめします。"

        ' CmbDataSet receives iACLT, the saved "Select ACLT" number, which is -1 when none has
        ' been saved. The same saved text is also kept in sDefaultAutoCAD. Mode "2" calls
        ' CmbDataSet again below with a different fallback.
        Call CmbDataSet(iACLT, False)
        ' Mode "0" edits the defaults. Every other mode titles the form with listFrm1.Count, so
        ' three rows give a title ending in （ファイル数 = 3）.
        If SET_SCRIPT_FLAG = "0" Then
            Me.Text = "　スクリプトファイルのデフォルト値"
        Else
            Me.Text = "　選択されているファイルの設定変更 （ファイル数 = " & CStr(listFrm1.Count) & "）"
        End If

        Select Case SET_SCRIPT_FLAG
            Case "0"

                ' Rebuilds the AutoCAD list from scratch. An entry from CADArray is added for each
                ' version whose _ENB flag is saved as true. All LT versions come first in year
                ' order, then all full versions. A flag missing from the registry reads as "0", so
                ' that version is left out.
                With cmbAutoCAD
                    .Items.Clear()
                    '----  インストールされているバージョンのみリストに表示する
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2000_ENB", "0")) Then .Items.Add(CADArray(LT2000))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2000i_ENB", "0")) Then .Items.Add(CADArray(LT200i))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2002_ENB", "0")) Then .Items.Add(CADArray(LT2002))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2004_ENB", "0")) Then .Items.Add(CADArray(LT2004))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2005_ENB", "0")) Then .Items.Add(CADArray(LT2005))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2006_ENB", "0")) Then .Items.Add(CADArray(LT2006))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2007_ENB", "0")) Then .Items.Add(CADArray(LT2007))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2008_ENB", "0")) Then .Items.Add(CADArray(LT2008))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2009_ENB", "0")) Then .Items.Add(CADArray(LT2009))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2010_ENB", "0")) Then .Items.Add(CADArray(LT2010))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2011_ENB", "0")) Then .Items.Add(CADArray(LT2011))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2012_ENB", "0")) Then .Items.Add(CADArray(LT2012))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2013_ENB", "0")) Then .Items.Add(CADArray(LT2013))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2014_ENB", "0")) Then .Items.Add(CADArray(LT2014))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2015_ENB", "0")) Then .Items.Add(CADArray(LT2015))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2016_ENB", "0")) Then .Items.Add(CADArray(LT2016))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2017_ENB", "0")) Then .Items.Add(CADArray(LT2017))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2018_ENB", "0")) Then .Items.Add(CADArray(LT2018))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2019_ENB", "0")) Then .Items.Add(CADArray(LT2019))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2020_ENB", "0")) Then .Items.Add(CADArray(LT2020))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoLT2021_ENB", "0")) Then .Items.Add(CADArray(LT2021))

                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2004_ENB", "0")) Then .Items.Add(CADArray(AD2004))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2005_ENB", "0")) Then .Items.Add(CADArray(AD2005))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2006_ENB", "0")) Then .Items.Add(CADArray(AD2006))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2007_ENB", "0")) Then .Items.Add(CADArray(AD2007))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2008_ENB", "0")) Then .Items.Add(CADArray(AD2008))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2009_ENB", "0")) Then .Items.Add(CADArray(AD2009))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2010_ENB", "0")) Then .Items.Add(CADArray(AD2010))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2011_ENB", "0")) Then .Items.Add(CADArray(AD2011))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2012_ENB", "0")) Then .Items.Add(CADArray(AD2012))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2013_ENB", "0")) Then .Items.Add(CADArray(AD2013))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2014_ENB", "0")) Then .Items.Add(CADArray(AD2014))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2015_ENB", "0")) Then .Items.Add(CADArray(AD2015))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2016_ENB", "0")) Then .Items.Add(CADArray(AD2016))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2017_ENB", "0")) Then .Items.Add(CADArray(AD2017))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2018_ENB", "0")) Then .Items.Add(CADArray(AD2018))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2019_ENB", "0")) Then .Items.Add(CADArray(AD2019))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2020_ENB", "0")) Then .Items.Add(CADArray(AD2020))
                    If CBool(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "rdoAD2021_ENB", "0")) Then .Items.Add(CADArray(AD2021))
                End With

                ' The saved selection number is passed to SelectAutoCAD, and its result becomes
                ' the shown text. With nothing saved, the number passed is -1.
                cmbAutoCAD.Text = SelectAutoCAD(CInt(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1")))

            Case "1"
                ' Each panel mode repeats this layout. The panel is re-parented onto the form at
                ' (3, 4) and the tabs are hidden. Both buttons sit 10 pixels below the panel, and
                ' the form height ends 40 pixels below them. A panel 200 high gives Button1.Top
                ' 214 and, with a 23-pixel button, a form height of 277.
                With Panel1
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    ' Width shrinks by 14 from whatever width the form has at this point.
                    Me.Width = Me.Width - 14
                End With

            ' Mode "2" shows only Panel5 and fills cmbData from column 18 of the rows.
            Case "2"
                With Panel5
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With

                '----  v.9.2
                cmbData.Focus()


                '---   v.9.0.0
                Dim a2 As String
                A1 = Nothing : a2 = Nothing

                ' CmbDataSet runs a second time here, with "0" rather than -1 as the fallback when
                ' no version has been saved.
                Call CmbDataSet(CInt(VB.GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "0")), False)

                With listFrm1
                    ' A single row's column 18 is used as is, and the comparison loop is skipped.
                    ' With no rows, the loop below does not run and A1 stays Nothing.
                    If .Count = 1 Then A1 = .Item(0).SubItems(18).Text : GoTo Jump_1
                    ' Walks the rows in adjacent pairs (0,1), (1,2) and so on, carrying the later
                    ' value into the next step. The first differing pair sets A1 to
                    ' STR_COMBOX_TEXT1 and ends the loop. For rows "X", "X", "Y": pair (0,1)
                    ' matches and pair (1,2) differs, so the combo shows STR_COMBOX_TEXT1.
                    For i = 0 To .Count - 2
                        If i = 0 Then
                            a2 = .Item(i).SubItems(18).Text
                            A1 = .Item(i + 1).SubItems(18).Text
                        Else
                            a2 = A1
                            A1 = .Item(i + 1).SubItems(18).Text
                        End If
                        If a2 <> A1 Then
                            A1 = STR_COMBOX_TEXT1
                            Exit For
                        Else
                            A1 = a2
                        End If
                    Next i
                End With

Jump_1:
                cmbData.Text = A1
                ' cmbDataValdat runs after cmbData.Text is set, so it sees the text just placed
                ' there, including STR_COMBOX_TEXT1 when the rows differ.
                Call cmbDataValdat() '---  起動時の文字列チェック

                ' Mode "2" shows the form and returns here, so the layout, device, paper, view,
                ' measure and check box sections below do not run for it.
                Me.Visible = True
                Exit Sub

            ' Mode "3" shows Panel4, filled from a time in column 15 and a zoom choice in column
            ' 16.
            Case "3"
                With Panel4
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With


                Dim A2 As String
                Dim B1 As String, B2 As String
                A1 = Nothing : A2 = Nothing : B1 = Nothing : B2 = Nothing

                With listFrm1
                    ' The time is read from the first row only, even when several rows are
                    ' present; only column 16 is compared across rows.
                    If .Count = 1 Then B1 = .Item(0).SubItems(15).Text : B2 = .Item(0).SubItems(16).Text : GoTo Jump_2
                    ' The same pairwise walk runs over column 16, with A1 and A2 as the moving
                    ' pair. A mismatch sets B2 to STR_COMBOX_TEXT1 and stops the loop.
                    For iFirst = 0 To .Count - 2
                        If iFirst = 0 Then
                            B1 = .Item(0).SubItems(15).Text
                            A1 = .Item(iFirst).SubItems(16).Text
                            A2 = .Item(iFirst + 1).SubItems(16).Text
                        Else
                            A1 = A2
                            A2 = .Item(iFirst + 1).SubItems(16).Text
                        End If
                        If A1 <> A2 Then
                            B2 = STR_COMBOX_TEXT1
                            Exit For
                        Else
                            B2 = A1
                        End If
                    Next iFirst
                End With
' The time text has 秒 removed before CDec, so "30秒" becomes 30 for NumUPTime.
Jump_2:
                '----  選択編集時に変更可能にする
                NumUPTime.Value = CDec(B1.Replace("秒", ""))
                ' B2 picks one of the three zoom buttons by its exact text. STR_COMBOX_TEXT1, or
                ' any other text, clears all three, so none is shown as chosen.
                Select Case B2
                    Case "保存された状態" : rdoZoom1.Checked = True
                    Case "図面全体" : rdoZoom2.Checked = True
                    Case "オブジェクト範囲" : rdoZoom3.Checked = True
                    Case Else
                        rdoZoom1.Checked = False
                        rdoZoom2.Checked = False
                        rdoZoom3.Checked = False
                End Select

                Me.Visible = True
                Exit Sub

            ' Mode "4" shows Panel6, with four replace-text combo boxes and four check boxes.
            Case "4"
                '---   v.9.1.27
                '---  スクリプト作成後のクリーン
                With Panel6
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With
                '---   v.9.0.17
                Call cmbGet(cmbTextReplace1, VB.GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList1", ""), STR_CMD_SEPARATOR)
                ' Each replace combo is passed its own saved list string and STR_CMD_SEPARATOR
                ' through cmbGet, before its Text is set from the rows further down.
                Call cmbGet(cmbTextReplace2, VB.GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList2", ""), STR_CMD_SEPARATOR)
                '---   v.9.0.21
                Call cmbGet(cmbTextReplace3, VB.GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList3", ""), STR_CMD_SEPARATOR)
                '---  v.9.1.27
                Call cmbGet(cmbTextReplace4, VB.GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList4", ""), STR_CMD_SEPARATOR)

                Dim A2, A3, A4, A5, A6, A7, A8 As String
                Dim NA1, NA2, NA3, NA4 As String

                A2 = Nothing : A4 = Nothing : A6 = Nothing : A8 = Nothing
                NA1 = Nothing : NA2 = Nothing : NA3 = Nothing : NA4 = Nothing

                ' The first block reads columns 19, 22, 25 and 26 for the state of the four check
                ' boxes. A single row is copied straight into NA1 to NA4, and the loop is skipped.
                With listFrm1
                    If .Count = 1 Then
                        NA1 = .Item(0).SubItems(19).Text
                        NA2 = .Item(0).SubItems(22).Text
                        NA3 = .Item(0).SubItems(25).Text
                        NA4 = .Item(0).SubItems(26).Text
                        GoTo Jump_30
                    End If

                    ' A1/A2, A3/A4, A5/A6 and A7/A8 are the moving pairs for the four columns and
                    ' advance together. This loop has no early exit and walks every pair.
                    For iFirst = 0 To .Count - 2
                        If iFirst = 0 Then
                            A1 = .Item(iFirst).SubItems(19).Text
                            A2 = .Item(iFirst + 1).SubItems(19).Text

                            A3 = .Item(iFirst).SubItems(22).Text
                            A4 = .Item(iFirst + 1).SubItems(22).Text

                            A5 = .Item(iFirst).SubItems(25).Text
                            A6 = .Item(iFirst + 1).SubItems(25).Text

                            A7 = .Item(iFirst).SubItems(26).Text
                            A8 = .Item(iFirst + 1).SubItems(26).Text
                        Else
                            A1 = A2 : A2 = .Item(iFirst + 1).SubItems(19).Text
                            A3 = A4 : A4 = .Item(iFirst + 1).SubItems(22).Text
                            A5 = A6 : A6 = .Item(iFirst + 1).SubItems(25).Text
                            A7 = A8 : A8 = .Item(iFirst + 1).SubItems(26).Text
                        End If
                        ' A field already marked mixed is not evaluated again.
                        If NA1 <> STR_COMBOX_TEXT1 Then
                            ' Once a field holds STR_COMBOX_TEXT1, it is not compared again, so a
                            ' later matching pair cannot undo it. Rows "有効", "無効", "無効": pair
                            ' (0,1) marks NA1 mixed, and pair (1,2) leaves it mixed.
                            If A1 <> A2 Then NA1 = STR_COMBOX_TEXT1 Else NA1 = A1
                        End If
                        If NA2 <> STR_COMBOX_TEXT1 Then
                            If A3 <> A4 Then NA2 = STR_COMBOX_TEXT1 Else NA2 = A3
                        End If
                        If NA3 <> STR_COMBOX_TEXT1 Then
                            If A5 <> A6 Then NA3 = STR_COMBOX_TEXT1 Else NA3 = A5
                        End If
                        If NA4 <> STR_COMBOX_TEXT1 Then
                            If A7 <> A8 Then NA4 = STR_COMBOX_TEXT1 Else NA4 = A7
                        End If
                    Next iFirst
                End With
Jump_30:
                ' Each text maps to a check state. The on-text gives Checked and the off-text
                ' gives Unchecked. STR_COMBOX_TEXT1, or any text not listed, gives Indeterminate.
                Select Case NA1
                    Case STR_COMBOX_TEXT1 : chkTextREP1.CheckState = CheckState.Indeterminate
                    Case "有効" : chkTextREP1.CheckState = CheckState.Checked
                    Case "無効" : chkTextREP1.CheckState = CheckState.Unchecked
                    Case Else : chkTextREP1.CheckState = CheckState.Indeterminate
                End Select

                Select Case NA2
                    Case STR_COMBOX_TEXT1 : chkTextREP2.CheckState = CheckState.Indeterminate
                    Case "有効" : chkTextREP2.CheckState = CheckState.Checked
                    Case "無効" : chkTextREP2.CheckState = CheckState.Unchecked
                    Case Else : chkTextREP2.CheckState = CheckState.Indeterminate
                End Select

                Select Case NA3
                    Case STR_COMBOX_TEXT1 : chkBigSmall.CheckState = CheckState.Indeterminate
                    Case "区別する" : chkBigSmall.CheckState = CheckState.Checked
                    Case "区別しない" : chkBigSmall.CheckState = CheckState.Unchecked
                    Case Else : chkBigSmall.CheckState = CheckState.Indeterminate
                End Select

                Select Case NA4
                    Case STR_COMBOX_TEXT1 : chkWord.CheckState = CheckState.Indeterminate
                    Case "単語単位" : chkWord.CheckState = CheckState.Checked
                    Case "一部のみ" : chkWord.CheckState = CheckState.Unchecked
                    Case Else : chkWord.CheckState = CheckState.Indeterminate
                End Select

                '---  選択されている書き換え
                With listFrm1
                    ' The second block reads columns 20, 21, 23 and 24 for the texts of the four
                    ' replace combo boxes. With several rows, NA1 to NA4 are not cleared before
                    ' the loop, so a field left at STR_COMBOX_TEXT1 by the block above keeps that
                    ' value here.
                    If .Count = 1 Then
                        NA1 = .Item(0).SubItems(20).Text
                        NA2 = .Item(0).SubItems(21).Text
                        NA3 = .Item(0).SubItems(23).Text
                        NA4 = .Item(0).SubItems(24).Text
                        GoTo Jump_31
                    End If

                    ' Uses the same moving-pair walk as above. It exits once all four fields hold
                    ' STR_COMBOX_TEXT1, because no later pair can change them.
                    For iFirst = 0 To .Count - 2
                        If iFirst = 0 Then
                            A1 = .Item(iFirst).SubItems(20).Text : A2 = .Item(iFirst + 1).SubItems(20).Text
                            A3 = .Item(iFirst).SubItems(21).Text : A4 = .Item(iFirst + 1).SubItems(21).Text
                            A5 = .Item(iFirst).SubItems(23).Text : A6 = .Item(iFirst + 1).SubItems(23).Text
                            A7 = .Item(iFirst).SubItems(24).Text : A8 = .Item(iFirst + 1).SubItems(24).Text
                        Else
                            A1 = A2 : A2 = .Item(iFirst + 1).SubItems(20).Text
                            A3 = A4 : A4 = .Item(iFirst + 1).SubItems(21).Text
                            A5 = A6 : A6 = .Item(iFirst + 1).SubItems(23).Text
                            A7 = A8 : A8 = .Item(iFirst + 1).SubItems(24).Text
                        End If
                        If NA1 <> STR_COMBOX_TEXT1 Then
                            If A1 <> A2 Then NA1 = STR_COMBOX_TEXT1 Else NA1 = A1
                        End If
                        If NA2 <> STR_COMBOX_TEXT1 Then
                            If A3 <> A4 Then NA2 = STR_COMBOX_TEXT1 Else NA2 = A3
                        End If
                        If NA3 <> STR_COMBOX_TEXT1 Then
                            If A5 <> A6 Then NA3 = STR_COMBOX_TEXT1 Else NA3 = A5
                        End If
                        If NA4 <> STR_COMBOX_TEXT1 Then
                            If A7 <> A8 Then NA4 = STR_COMBOX_TEXT1 Else NA4 = A7
                        End If
                        '----  v.9.2
                        If NA1 = STR_COMBOX_TEXT1 And NA2 = STR_COMBOX_TEXT1 And NA3 = STR_COMBOX_TEXT1 And NA4 = STR_COMBOX_TEXT1 Then Exit For
                    Next iFirst
                End With
Jump_31:
                ' Only the Text of each combo box is set here; STR_COMBOX_TEXT1 is not added to
                ' their item lists in this mode.
                cmbTextReplace1.Text = NA1
                cmbTextReplace2.Text = NA2
                cmbTextReplace3.Text = NA3
                '---  v.9.1.27
                cmbTextReplace4.Text = NA4

                Me.Visible = True
                Exit Sub

            ' Mode "5" shows Panel7, with two file-rename combo boxes filled from columns 27 and
            ' 28.
            Case "5"
                With Panel7
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With

                '---  ファイル名の書き換え
                chkBigSmallFile.Checked = CBool(VB.GetSetting(Application.ProductName, "ScriptSetting", "chkBigSmallFile", "True"))
                ' Both saved lists are loaded before the texts are set. chkBigSmallFile, just
                ' above, comes from settings only and not from the rows.
                Call cmbGet(cmbFile1, VB.GetSetting(Application.ProductName, "ScriptSetting", "FileRenameList1", ""), STR_CMD_SEPARATOR)
                Call cmbGet(cmbFile2, VB.GetSetting(Application.ProductName, "ScriptSetting", "FileRenameList2", ""), STR_CMD_SEPARATOR)

                Dim A2 As String
                Dim B1, B2, B3, B4 As String

                B1 = Nothing : B2 = Nothing : B3 = Nothing : B4 = Nothing
                A1 = Nothing : A2 = Nothing

                With listFrm1
                    ' A single row fills both texts directly. For several rows, A1 and A2 hold the
                    ' results and B1/B2 and B3/B4 are the moving pairs, the reverse of the naming
                    ' in other modes.
                    If .Count = 1 Then A1 = .Item(0).SubItems(27).Text : A2 = .Item(0).SubItems(28).Text : GoTo Jump_40

                    For iFirst = 0 To .Count - 2
                        If iFirst = 0 Then
                            B1 = .Item(iFirst).SubItems(27).Text
                            B2 = .Item(iFirst + 1).SubItems(27).Text

                            B3 = .Item(iFirst).SubItems(28).Text
                            B4 = .Item(iFirst + 1).SubItems(28).Text
                        Else
                            B1 = B2 : B2 = .Item(iFirst + 1).SubItems(27).Text
                            B3 = B4 : B4 = .Item(iFirst + 1).SubItems(28).Text
                        End If
                        ' A result already at STR_COMBOX_TEXT1 is skipped. The loop ends once both
                        ' results are marked, so rows that differ in both columns at pair (0,1)
                        ' end it at once.
                        If A1 <> STR_COMBOX_TEXT1 Then
                            If B1 <> B2 Then A1 = STR_COMBOX_TEXT1 Else A1 = B1
                        End If
                        If A2 <> STR_COMBOX_TEXT1 Then
                            If B3 <> B4 Then A2 = STR_COMBOX_TEXT1 Else A2 = B3
                        End If
                        If A1 = STR_COMBOX_TEXT1 And A2 = STR_COMBOX_TEXT1 Then Exit For
                    Next iFirst
                End With
Jump_40:
                cmbFile1.Text = A1
                cmbFile2.Text = A2

                Me.Visible = True
                Exit Sub

            ' Mode "6" shows Panel2. It has eight item check boxes and an all-items box filled
            ' from column 30, and CheckBox30 with cmbLyDel filled from column 31.
            Case "6"
                With Panel2
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With

                ' When nothing is saved, cmbLyDel's list falls back to the string "3".
                Call cmbGet(cmbLyDel, VB.GetSetting(Application.ProductName, "ScriptSetting", "cmbLyDelList", "3"), STR_CMD_SEPARATOR)

                Dim R1, R3, L1, L3 As String

                With listFrm1
                    '----  一個選択のみ
                    If .Count = 1 Then
                        ' Column 30 holds eight parts joined by ・. When it contains the full
                        ' eight-name text, CheckBox20 is checked and the single boxes are left
                        ' untouched.
                        If InStr(.Item(0).SubItems(30).Text, "ブロック・寸法・画層・線種・印刷・シェイプ・文字・マルチライン") > 0 Then
                            CheckBox20.Checked = True
                        Else
                            CheckBox20.Checked = False
                            ' Otherwise, each part that is not "--" checks one of CheckBox21 to 28
                            ' in order. Parts equal to "--" leave their box as it is, because
                            ' boxes are only set to true in this branch. The text must split into
                            ' at least eight parts.
                            Dim T As String() = Split(.Item(0).SubItems(30).Text, "・")
                            If T(0) <> "--" Then CheckBox21.Checked = True
                            If T(1) <> "--" Then CheckBox22.Checked = True
                            If T(2) <> "--" Then CheckBox23.Checked = True
                            If T(3) <> "--" Then CheckBox24.Checked = True
                            If T(4) <> "--" Then CheckBox25.Checked = True
                            If T(5) <> "--" Then CheckBox26.Checked = True
                            If T(6) <> "--" Then CheckBox27.Checked = True
                            If T(7) <> "--" Then CheckBox28.Checked = True
                        End If

                        ' Column 31 is either しない or a text whose second ・ part becomes cmbLyDel's
                        ' text. しない leaves CheckBox30 unchanged.
                        If .Item(0).SubItems(31).Text <> "しない" Then
                            CheckBox30.Checked = True
                            Dim T As String() = Split(.Item(0).SubItems(31).Text, "・")
                            cmbLyDel.Text = T(1)
                        End If
                    Else
                        ' For several rows, R1/R3 walk column 30 and L1/L3 walk column 31. ILyDel
                        ' records that STR_COMBOX_TEXT1 has already been put into cmbLyDel, so it
                        ' is inserted once.
                        Dim ILyDel As Boolean = False
                        R3 = Nothing : L3 = Nothing
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(30).Text
                                R3 = .Item(iFirst + 1).SubItems(30).Text
                                L1 = .Item(iFirst).SubItems(31).Text
                                L3 = .Item(iFirst + 1).SubItems(31).Text
                            Else
                                R1 = R3
                                R3 = .Item(iFirst + 1).SubItems(30).Text
                                L1 = L3
                                L3 = .Item(iFirst + 1).SubItems(31).Text
                            End If
                            ' A differing column 30 pair turns on ThreeState and makes CheckBox20
                            ' indeterminate.
                            If R1 <> R3 Then
                                CheckBox20.ThreeState = True
                                CheckBox20.CheckState = CheckState.Indeterminate
                            Else
                                ' A matching pair sets the boxes only when it is the last pair,
                                ' using R1 and the same rules as the single-row case.
                                If iFirst = .Count - 2 Then
                                    If InStr(R1, "ブロック・寸法・画層・線種・印刷・シェイプ・文字・マルチライン") > 0 Then
                                        CheckBox20.Checked = True
                                    Else
                                        CheckBox20.Checked = False
                                        Dim T As String() = Split(R1, "・")
                                        If T(0) <> "--" Then CheckBox21.Checked = True
                                        If T(1) <> "--" Then CheckBox22.Checked = True
                                        If T(2) <> "--" Then CheckBox23.Checked = True
                                        If T(3) <> "--" Then CheckBox24.Checked = True
                                        If T(4) <> "--" Then CheckBox25.Checked = True
                                        If T(5) <> "--" Then CheckBox26.Checked = True
                                        If T(6) <> "--" Then CheckBox27.Checked = True
                                        If T(7) <> "--" Then CheckBox28.Checked = True
                                    End If
                                End If
                            End If

                            ' When column 31 differs, the first ・ parts decide whether CheckBox30
                            ' goes indeterminate, and the second parts decide cmbLyDel. The UBound
                            ' test keeps a one-part text such as しない from being indexed at 1.
                            If L1 <> L3 Then
                                Dim T As String() = Split(L1, "・")
                                Dim T2 As String() = Split(L3, "・")
                                If T(0) <> T2(0) Then
                                    CheckBox30.ThreeState = True
                                    CheckBox30.CheckState = CheckState.Indeterminate
                                End If
                                If UBound(T) > 0 AndAlso UBound(T2) > 0 Then
                                    If T(1) <> T2(1) Then
                                        ' The first differing second part checks CheckBox30, shows
                                        ' STR_COMBOX_TEXT1 in cmbLyDel and inserts it at the top
                                        ' of the list. ILyDel stops this from repeating for later
                                        ' pairs.
                                        If ILyDel = False Then
                                            CheckBox30.Checked = True
                                            cmbLyDel.Text = STR_COMBOX_TEXT1
                                            cmbLyDel.Items.Insert(0, STR_COMBOX_TEXT1)
                                            ILyDel = True
                                        End If
                                    End If
                                End If
                            Else
                                ' Matching column 31 texts act only at the last pair. しない clears
                                ' CheckBox30. Any other text checks it and sets cmbLyDel from its
                                ' second part, unless STR_COMBOX_TEXT1 was already placed there.
                                If iFirst = .Count - 2 Then
                                    If L1 = "しない" Then
                                        CheckBox30.Checked = False
                                    Else
                                        If ILyDel = False Then
                                            CheckBox30.Checked = True
                                            Dim T As String() = Split(L1, "・")
                                            cmbLyDel.Text = T(1)
                                        End If
                                    End If
                                End If
                            End If
                            ' The loop ends early only when CheckBox20 is indeterminate and column
                            ' 31 has also been found mixed, in either of its two ways.
                            If CheckBox20.CheckState = CheckState.Indeterminate Then
                                If CheckBox30.CheckState = CheckState.Indeterminate Or ILyDel = True Then
                                    Exit For
                                End If
                            End If
                        Next iFirst
                    End If
                End With

                Me.Visible = True
                Exit Sub

            ' Mode "7" shows Panel8 and fills it from columns 32 to 38. It does not return here,
            ' so cmbLayoutSetting and GetCheckBox below also run for it.
            Case "7"

                With Panel8
                    .Parent = Me
                    .Top = 4
                    .Left = 3
                    TabControl1.Visible = False
                    Button1.Top = .Top + .Height + 10
                    Button2.Top = Button1.Top
                    Me.Height = Button1.Top + Button1.Height + 40
                    Me.Width = Me.Width - 14
                End With

                ' Each combo box receives its saved list before any text is set from the rows.
                ' When nothing is saved, it gets a fallback string such as "Standard", "2.5", "0",
                ' "1" or "100".
                Call cmbGet(ComboBox6, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox6List", "Standard"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox8, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox8List", "2.5"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox9, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox9List", ""), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox10, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox10List", ""), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox11, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox11List", ""), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox12, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox12List", "0"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox13, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox13List", "1"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox21, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox21List", "0"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox22, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox22List", "0"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox23, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox23List", "100"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox24, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox24List", "0"), STR_CMD_SEPARATOR)

                Call cmbGet(ComboBox14, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox14List", "2.5"), STR_CMD_SEPARATOR)
                Call cmbGet(ComboBox15, VB.GetSetting(Application.ProductName, "ScriptSetting", "ComboBox15List", "0"), STR_CMD_SEPARATOR)
                ' HanteiHeight records how column 38 is read. It is 0 when the rows disagree on
                ' column 32 or nothing was compared, 1 when every row reads テキスト, and 2 when every
                ' row shares some other value.
                Dim HanteiHeight As Integer = 0
                Dim R1 As String, S1 As String
                Dim R3 As String(), R4 As String()
                With listFrm1
                    If .Count = 1 Then
                        ' For one row, column 32 equal to テキスト selects RadioButton24, and column
                        ' 38 gives two ・ parts for ComboBox8 and ComboBox12. Any other value
                        ' selects RadioButton23, and column 38 then gives four parts.
                        If .Item(0).SubItems(32).Text = "テキスト" Then
                            RadioButton24.Checked = True
                            R3 = Split(.Item(0).SubItems(38).Text, "・")
                            ComboBox8.Text = R3(0)
                            ComboBox12.Text = R3(1)
                        Else
                            RadioButton23.Checked = True
                            R3 = Split(.Item(0).SubItems(38).Text, "・")
                            ' If part 0 starts with 最小 or 固定, CheckBox43 is checked and
                            ' RadioButton41 or 42 is picked. ComboBox13 gets the text from the
                            ' fourth character on, dropping the two-character prefix and the one
                            ' character after it. Any other start clears CheckBox43.
                            If Strings.Left(R3(0), 2) = "最小" Then
                                CheckBox43.Checked = True : RadioButton41.Checked = True : ComboBox13.Text = Mid(R3(0), 4)
                            ElseIf Strings.Left(R3(0), 2) = "固定" Then
                                CheckBox43.Checked = True : RadioButton42.Checked = True : ComboBox13.Text = Mid(R3(0), 4)
                            Else
                                CheckBox43.Checked = False
                            End If

                            ' In parts 1 to 3, --- clears the matching check box. Any other text
                            ' checks it and fills ComboBox14, 15 or 16.
                            If R3(1) = "---" Then
                                CheckBox44.Checked = False
                            Else
                                CheckBox44.Checked = True
                                ComboBox14.Text = R3(1)
                            End If

                            If R3(2) = "---" Then
                                CheckBox45.Checked = False
                            Else
                                CheckBox45.Checked = True
                                ComboBox15.Text = R3(2)
                            End If

                            If R3(3) = "---" Then
                                CheckBox46.Checked = False
                            Else
                                CheckBox46.Checked = True
                                ComboBox16.Text = R3(3)
                            End If
                        End If

                        ' Column 33 equal to する checks CheckBox40; any other text leaves the box
                        ' as it is.
                        If .Item(0).SubItems(33).Text = "する" Then CheckBox40.Checked = True

                        ' Column 34 must split into four parts, for ComboBox21 to 24. Column 35
                        ' must split into three parts, for ComboBox9 to 11.
                        R3 = Split(.Item(0).SubItems(34).Text, "・")
                        ComboBox21.Text = R3(0)
                        ComboBox22.Text = R3(1)
                        ComboBox23.Text = R3(2)
                        ComboBox24.Text = R3(3)

                        R3 = Split(.Item(0).SubItems(35).Text, "・")
                        ComboBox9.Text = R3(0)
                        ComboBox10.Text = R3(1)
                        ComboBox11.Text = R3(2)

                        ' Columns 36 and 37 use --- to mean off. Otherwise the box is checked and
                        ' the text goes to ComboBox6 or ComboBox7.
                        If .Item(0).SubItems(36).Text = "---" Then
                            CheckBox41.Checked = False
                        Else
                            CheckBox41.Checked = True
                            ComboBox6.Text = .Item(0).SubItems(36).Text
                        End If

                        If .Item(0).SubItems(37).Text = "---" Then
                            CheckBox42.Checked = False
                        Else
                            CheckBox42.Checked = True
                            ComboBox7.Text = .Item(0).SubItems(37).Text
                        End If

                    Else

                        ' ComBox0, 2, 4 and 6 each flag, for one ・ part, that STR_COMBOX_TEXT1 has
                        ' been placed for that part. They are reused for each multi-part column
                        ' and cleared before the next one.
                        Dim ComBox0 As Boolean = False
                        Dim ComBox2 As Boolean = False
                        Dim ComBox4 As Boolean = False
                        Dim ComBox6 As Boolean = False

                        S1 = Nothing

                        ' Column 32 decides how column 38 is read. A differing pair unchecks both
                        ' radio buttons, disables GroupBox28 and GroupBox29 and leaves
                        ' HanteiHeight at 0, so column 38 is not compared at all.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(32).Text
                                S1 = .Item(iFirst + 1).SubItems(32).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(32).Text
                            End If
                            If R1 <> S1 Then
                                RadioButton23.Checked = False
                                RadioButton24.Checked = False
                                GroupBox28.Enabled = False
                                GroupBox29.Enabled = False
                                HanteiHeight = 0
                                Exit For
                            Else
                                ' Only the last pair, when reached without a difference, sets the
                                ' radio button and HanteiHeight.
                                If iFirst = .Count - 2 Then
                                    If R1 = "テキスト" Then
                                        RadioButton24.Checked = True
                                        HanteiHeight = 1
                                    Else
                                        RadioButton23.Checked = True
                                        HanteiHeight = 2
                                    End If
                                End If
                            End If
                        Next iFirst
                        ' Column 33 is compared on its own. Any difference makes CheckBox40
                        ' three-state and indeterminate and stops the loop. When all rows are
                        ' equal, する gives Checked and anything else gives Unchecked.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(33).Text
                                S1 = .Item(iFirst + 1).SubItems(33).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(33).Text
                            End If
                            If R1 <> S1 Then
                                CheckBox40.ThreeState = True
                                CheckBox40.CheckState = CheckState.Indeterminate
                                Exit For
                            Else
                                If iFirst = .Count - 2 Then
                                    If R1 = "する" Then
                                        CheckBox40.Checked = True
                                    Else
                                        CheckBox40.Checked = False
                                    End If
                                End If
                            End If
                        Next iFirst
                        '----  資質
                        For iFirst = 0 To .Count - 2
                            ' Column 34 is first compared as a whole. Only a differing pair is
                            ' split, and then each of its four parts is compared on its own.
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(34).Text
                                S1 = .Item(iFirst + 1).SubItems(34).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(34).Text
                            End If
                            If R1 <> S1 Then
                                R3 = Split(R1, "・")
                                R4 = Split(S1, "・")

                                ' In a one-line If, the statements after the colons belong to the
                                ' inner If. So the text, the insertion and the flag change happen
                                ' together, and only for the first difference in that part. Rows
                                ' "1・2・3・4" and "1・5・3・4" mark ComboBox22 only.
                                If R3(0) <> R4(0) Then If ComBox0 = False Then ComboBox21.Text = STR_COMBOX_TEXT1 : ComboBox21.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox0 = True
                                If R3(1) <> R4(1) Then If ComBox2 = False Then ComboBox22.Text = STR_COMBOX_TEXT1 : ComboBox22.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox2 = True
                                If R3(2) <> R4(2) Then If ComBox4 = False Then ComboBox23.Text = STR_COMBOX_TEXT1 : ComboBox23.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox4 = True
                                If R3(3) <> R4(3) Then If ComBox6 = False Then ComboBox24.Text = STR_COMBOX_TEXT1 : ComboBox24.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox6 = True
                                ' The loop stops once all four parts are marked, since later rows
                                ' cannot change them.
                                If ComBox0 = True And ComBox2 = True And ComBox4 = True And ComBox6 = True Then Exit For
                            Else
                                ' A matching last pair fills every part not yet marked from R1,
                                ' the shared text.
                                If iFirst = .Count - 2 Then
                                    R3 = Split(R1, "・")
                                    If ComBox0 = False Then ComboBox21.Text = R3(0)
                                    If ComBox2 = False Then ComboBox22.Text = R3(1)
                                    If ComBox4 = False Then ComboBox23.Text = R3(2)
                                    If ComBox6 = False Then ComboBox24.Text = R3(3)
                                End If
                            End If
                        Next iFirst

                        '----  寸法補助線
                        ComBox0 = False : ComBox2 = False : ComBox4 = False : ComBox6 = False
                        ' Column 35 repeats the same per-part walk, with three parts and ComboBox9
                        ' to 11.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(35).Text
                                S1 = .Item(iFirst + 1).SubItems(35).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(35).Text
                            End If
                            If R1 <> S1 Then
                                R3 = Split(R1, "・")
                                R4 = Split(S1, "・")
                                If R3(0) <> R4(0) Then If ComBox0 = False Then ComboBox9.Text = STR_COMBOX_TEXT1 : ComboBox9.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox0 = True
                                If R3(1) <> R4(1) Then If ComBox2 = False Then ComboBox10.Text = STR_COMBOX_TEXT1 : ComboBox10.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox2 = True
                                If R3(2) <> R4(2) Then If ComBox4 = False Then ComboBox11.Text = STR_COMBOX_TEXT1 : ComboBox11.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox4 = True
                                If ComBox0 = True And ComBox2 = True And ComBox4 = True Then Exit For
                            Else
                                If iFirst = .Count - 2 Then
                                    R3 = Split(R1, "・")
                                    If ComBox0 = False Then ComboBox9.Text = R3(0)
                                    If ComBox2 = False Then ComboBox10.Text = R3(1)
                                    If ComBox4 = False Then ComboBox11.Text = R3(2)
                                End If
                            End If
                        Next iFirst
                        '----  共通
                        For iFirst = 0 To .Count - 2
                            ' Column 36, like column 37 below, is a single value where --- means
                            ' off. A difference makes the box three-state and indeterminate and
                            ' ends that loop.
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(36).Text
                                S1 = .Item(iFirst + 1).SubItems(36).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(36).Text
                            End If
                            If R1 <> S1 Then
                                CheckBox41.ThreeState = True
                                CheckBox41.CheckState = CheckState.Indeterminate
                                Exit For
                            Else
                                If iFirst = .Count - 2 Then
                                    If R1 <> "---" Then
                                        CheckBox41.Checked = True
                                        ComboBox6.Text = R1
                                    Else
                                        CheckBox41.Checked = False
                                    End If
                                End If
                            End If
                        Next iFirst
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                R1 = .Item(iFirst).SubItems(37).Text
                                S1 = .Item(iFirst + 1).SubItems(37).Text
                            Else
                                R1 = S1
                                S1 = .Item(iFirst + 1).SubItems(37).Text
                            End If
                            If R1 <> S1 Then
                                CheckBox42.ThreeState = True
                                CheckBox42.CheckState = CheckState.Indeterminate
                                Exit For
                            Else
                                If iFirst = .Count - 2 Then
                                    If R1 <> "---" Then
                                        CheckBox42.Checked = True
                                        ComboBox7.Text = R1
                                    Else
                                        CheckBox42.Checked = False
                                    End If
                                End If
                            End If
                        Next iFirst

                        '----  共通
                        If HanteiHeight <> 0 Then
                            ' Column 38 is compared only when HanteiHeight is not 0, because its
                            ' parts mean different things in the two readings.
                            ComBox0 = False : ComBox2 = False : ComBox4 = False : ComBox6 = False
                            For iFirst = 0 To .Count - 2
                                If iFirst = 0 Then
                                    R1 = .Item(iFirst).SubItems(38).Text
                                    S1 = .Item(iFirst + 1).SubItems(38).Text
                                Else
                                    R1 = S1
                                    S1 = .Item(iFirst + 1).SubItems(38).Text
                                End If
                                If R1 <> S1 Then
                                    R3 = Split(R1, "・")
                                    R4 = Split(S1, "・")
                                    ' In reading 1 (テキスト), the first two parts map to ComboBox8
                                    ' and ComboBox12, which get STR_COMBOX_TEXT1 on their first
                                    ' difference.
                                    If HanteiHeight = 1 Then
                                        If R3(0) <> R4(0) Then If ComBox0 = False Then ComboBox8.Text = STR_COMBOX_TEXT1 : ComboBox8.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox0 = True
                                        If R3(1) <> R4(1) Then If ComBox2 = False Then ComboBox12.Text = STR_COMBOX_TEXT1 : ComboBox12.Items.Insert(0, STR_COMBOX_TEXT1) : ComBox2 = True
                                        If ComBox0 = True And ComBox2 = True Then Exit For
                                    Else
                                        ' In reading 2, the four parts map to CheckBox43 to 46. A
                                        ' differing part makes its box three-state and
                                        ' indeterminate instead of marking a combo box.
                                        If R3(0) <> R4(0) Then If ComBox0 = False Then CheckBox43.ThreeState = True : CheckBox43.CheckState = CheckState.Indeterminate : ComBox0 = True
                                        If R3(1) <> R4(1) Then If ComBox2 = False Then CheckBox44.ThreeState = True : CheckBox44.CheckState = CheckState.Indeterminate : ComBox2 = True
                                        If R3(2) <> R4(2) Then If ComBox4 = False Then CheckBox45.ThreeState = True : CheckBox45.CheckState = CheckState.Indeterminate : ComBox4 = True
                                        If R3(3) <> R4(3) Then If ComBox6 = False Then CheckBox46.ThreeState = True : CheckBox46.CheckState = CheckState.Indeterminate : ComBox6 = True
                                        If ComBox0 = True And ComBox2 = True And ComBox4 = True And ComBox6 = True Then Exit For
                                    End If
                                Else
                                    ' A matching last pair fills each unmarked part from R1, with
                                    ' the same prefix and --- rules as the single-row case.
                                    If iFirst = .Count - 2 Then
                                        R3 = Split(R1, "・")
                                        If HanteiHeight = 1 Then
                                            If ComBox0 = False Then ComboBox8.Text = R3(0)
                                            If ComBox2 = False Then ComboBox12.Text = R3(1)
                                        Else
                                            If ComBox0 = False Then
                                                If Strings.Left(R3(0), 2) = "最小" Then
                                                    CheckBox43.Checked = True : RadioButton41.Checked = True : ComboBox13.Text = Mid(R3(0), 4)
                                                ElseIf Strings.Left(R3(0), 2) = "固定" Then
                                                    CheckBox43.Checked = True : RadioButton42.Checked = True : ComboBox13.Text = Mid(R3(0), 4)
                                                Else
                                                    CheckBox43.Checked = False
                                                End If
                                            End If

                                            If ComBox2 = False Then
                                                If R3(1) = "---" Then
                                                    CheckBox44.Checked = False
                                                Else
                                                    CheckBox44.Checked = True
                                                    ComboBox14.Text = R3(1)
                                                End If
                                            End If

                                            If ComBox4 = False Then
                                                If R3(2) = "---" Then
                                                    CheckBox45.Checked = False
                                                Else
                                                    CheckBox45.Checked = True
                                                    ComboBox15.Text = R3(2)
                                                End If
                                            End If

                                            If ComBox6 = False Then
                                                If R3(3) = "---" Then
                                                    CheckBox46.Checked = False
                                                Else
                                                    CheckBox46.Checked = True
                                                    ComboBox16.Text = R3(3)
                                                End If
                                            End If

                                        End If

                                    End If
                                End If

                            Next iFirst
                        End If

                    End If

                End With

            ' Other values of SET_SCRIPT_FLAG move no panel and go on to the sections below, where
            ' none of the mode branches match.
            Case Else

        End Select

        '----  ファイル情報を読み込む
        Select Case SET_SCRIPT_FLAG
            ' Mode "0" reads the layout name and the saved layout list from settings, with Model
            ' as the fallback for both. The text is set before the list is loaded.
            Case "0"
                '---  v.9.1.41
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "Layout", "Model")
                cmbLayout.Text = A1
                Call cmbGet(cmbLayout, VB.GetSetting(Application.ProductName, "ScriptSetting", "LayoutList", "Model"), STR_CMD_SEPARATOR)
            Case "1"

                Dim iFirstIndex As Integer
                Dim a2 As String
                Dim ad1 As String(), ad2 As String
                Dim AR1 As String()
                Dim IBool_a1 As Boolean, Ibool_a2 As Boolean
                Dim IBool_a3 As Integer, IBool_a5 As Integer

                ' AR1 holds the saved layout list, split on STR_CMD_SEPARATOR. It is used after
                ' the rows are read, to add saved names that are not already in the list.
                a2 = Nothing : ad2 = Nothing : ad1 = Nothing : AR1 = Split(VB.GetSetting(Application.ProductName, "ScriptSetting", "LayoutList", "Model"), STR_CMD_SEPARATOR)
                iFirstIndex = 0 : ad2 = Nothing

                With listFrm1
                    ' A single row gives column 2 directly. ad1 stays Nothing, so that name is
                    ' added to the list on its own below.
                    If .Count = 1 Then
                        A1 = .Item(0).SubItems(2).Text
                    Else
                        IBool_a1 = False
                        ' For several rows, the loop collects each distinct column 2 value in ad1,
                        ' growing it with ReDim Preserve. IBool_a1 notes whether any row compared
                        ' so far reads Model.
                        For i = 0 To .Count - 2
                            If i = 0 Then
                                a2 = .Item(i).SubItems(2).Text
                                ad2 = .Item(i + 1).SubItems(2).Text
                            Else
                                a2 = ad2
                                ad2 = .Item(i + 1).SubItems(2).Text
                            End If
                            If IBool_a1 = False Then
                                If a2 = "Model" Or ad2 = "Model" Then IBool_a1 = True
                            End If
                            ' A difference at pair (0,1) starts ad1 with both names; later
                            ' differences add the new name only if it is not already in ad1. A1
                            ' becomes STR_COMBOX_TEXT1 and stays so, because only the first pair
                            ' can set A1 to a name.
                            If a2 <> ad2 Then
                                If i = 0 Then
                                    iFirstIndex = 1
                                    ReDim ad1(iFirstIndex)
                                    ad1(0) = a2
                                    ad1(1) = ad2
                                Else
                                    Ibool_a2 = False
                                    ' For rows Model, Layout1, Model: pair (0,1) differs, so ad1 =
                                    ' {Model, Layout1} and btnChange is shown. Pair (1,2) also
                                    ' differs, but Model is found in ad1, so nothing is added.
                                    For IBool_a3 = 0 To ad1.Length - 1
                                        If ad1(IBool_a3) = ad2 Then
                                            Ibool_a2 = True
                                            Exit For
                                        Else
                                            Ibool_a2 = False
                                        End If
                                    Next IBool_a3
                                    If Ibool_a2 = False Then
                                        iFirstIndex += 1
                                        ReDim Preserve ad1(iFirstIndex)
                                        ad1(iFirstIndex) = ad2
                                    End If
                                End If
                                '---  すべて変更
                                A1 = STR_COMBOX_TEXT1
                                ' btnChange is shown when the layouts differ and a row seen up to
                                ' this pair reads Model.
                                If IBool_a1 = True Then btnChange.Visible = True
                            Else
                                If i = 0 Then
                                    iFirstIndex = 0
                                    ReDim ad1(iFirstIndex)
                                    ad1(0) = a2
                                    A1 = a2
                                End If
                            End If
                        Next i
                        ' iFirstIndex above 0 means at least two distinct names were found, so
                        ' STR_COMBOX_TEXT1 is offered as an item too.
                        If iFirstIndex > 0 Then
                            cmbLayout.Items.Add(STR_COMBOX_TEXT1)
                        End If
                    End If
                End With

                ' IsArray is false while ad1 is Nothing, as in the single-row case, and then A1
                ' alone is added.
                If IsArray(ad1) Then
                    '---  20210411 古い文字列を配列から削除する
                    Call cmbGet(cmbLayout, Join(ad1, STR_CMD_SEPARATOR), STR_CMD_SEPARATOR)

                Else
                    cmbLayout.Items.Add(A1)
                End If


                ' Each saved name in AR1 that equals a name already in cmbLayout is replaced by an
                ' empty string. The joined text passed to cmbGet then has empty segments in place
                ' of the names already shown. With a saved Model, A, B and with Model and A shown,
                ' B is the only non-empty segment.
                For i = 0 To cmbLayout.Items.Count - 1
                    For IBool_a5 = 0 To AR1.GetLength(0) - 1
                        If CStr(cmbLayout.Items(i)) = AR1(IBool_a5) Then AR1(IBool_a5) = ""
                    Next
                Next
                Call cmbGet(cmbLayout, Join(AR1, STR_CMD_SEPARATOR), STR_CMD_SEPARATOR)

                ' The text is set last, after every item has been added.
                cmbLayout.Text = A1

        End Select
        ' cmbLayoutSetting runs for every mode that reaches this point, receiving the saved
        ' version number iACLT.
        Call cmbLayoutSetting(iACLT)

        '----  「選択」されている出力デバイス
        Select Case SET_SCRIPT_FLAG
            ' Mode "0" shows the saved output device only when one is stored; an empty value
            ' leaves ComboBox1 unchanged.
            Case "0"
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "OutPutDevice", "")
                If A1 <> "" Then ComboBox1.Text = A1

            Case "1"
                Dim A2 As String
                A2 = Nothing

                With listFrm1
                    If .Count = 1 Then
                        A1 = .Item(0).SubItems(3).Text
                    Else
                        ' Column 3 is walked in pairs. The first difference adds STR_COMBOX_TEXT1
                        ' to ComboBox1's items, makes it the result and stops the loop.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2 = .Item(iFirst).SubItems(3).Text
                                A1 = .Item(iFirst + 1).SubItems(3).Text
                            Else
                                A2 = A1
                                A1 = .Item(iFirst + 1).SubItems(3).Text
                            End If
                            If A2 <> A1 Then
                                A1 = STR_COMBOX_TEXT1
                                ComboBox1.Items.Add(A1)
                                Exit For
                            Else
                                A1 = A2
                            End If
                        Next iFirst
                    End If
                End With

                ComboBox1.Text = A1

        End Select

        '----  ↑「選択」されている出力デバイス

        '----  ↓「選択」されているテキスト スタイル
        Select Case SET_SCRIPT_FLAG
            Case "0"
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "StyleTable", "")
                If A1 <> "" Then
                    ComboBox2.Text = A1
                Else
                    ' With nothing saved, the second item of ComboBox2 is chosen, so the list must
                    ' already hold at least two items.
                    ComboBox2.Text = ComboBox2.Items(1)
                End If

            Case "1"

                Dim A2 As String
                A2 = Nothing

                With listFrm1
                    If .Count = 1 Then
                        A1 = .Item(0).SubItems(11).Text
                    Else
                        ' The text style comes from column 11, using the same pairwise rule as the
                        ' output device.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2 = .Item(iFirst).SubItems(11).Text
                                A1 = .Item(iFirst + 1).SubItems(11).Text
                            Else
                                A2 = A1
                                A1 = .Item(iFirst + 1).SubItems(11).Text
                            End If
                            If A2 <> A1 Then
                                A1 = STR_COMBOX_TEXT1
                                ComboBox2.Items.Add(A1)
                                Exit For
                            Else
                                A1 = A2
                            End If
                        Next iFirst
                    End If
                End With

                ComboBox2.Text = A1
        End Select

        '----  ↓「選択」されている用紙
        Select Case SET_SCRIPT_FLAG
            Case "0"
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "Paper", "")
                If A1 <> "" Then
                    ComboBox3.Text = A1
                Else
                    ' With nothing saved, the paper falls back to the name of the default paper
                    ' size in PrintDocument1's printer settings.
                    ComboBox3.Text = PrintDocument1.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
                End If

            Case "1"
                '----  「選択」されている用紙

                Dim A2 As String, A4 As String
                A2 = Nothing : A4 = Nothing

                With listFrm1
                    If .Count = 1 Then
                        A1 = .Item(0).SubItems(4).Text
                    Else
                        ' The paper comes from column 4. A2/A4 are the moving pair and A1 is the
                        ' result.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2 = .Item(iFirst).SubItems(4).Text
                                A4 = .Item(iFirst + 1).SubItems(4).Text
                            Else
                                A2 = A4
                                A4 = .Item(iFirst + 1).SubItems(4).Text
                            End If
                            If A2 <> A4 Then
                                A1 = STR_COMBOX_TEXT1
                                ComboBox3.Items.Add(A1)
                                Exit For
                            Else
                                A1 = A2
                            End If
                        Next iFirst
                    End If
                End With

                ComboBox3.Text = A1

        End Select

        '----  中心に白丁
        Select Case SET_SCRIPT_FLAG
            Case "0"
                ' OffsetCenter "1" checks chkCenter. The offsets come from settings, with 0.00 as
                ' the fallback.
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetCenter", "1")
                If A1 = "1" Then
                    chkCenter.Checked = True
                Else
                    chkCenter.Checked = False
                End If

                txtOffsetX.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetX", "0.00")
                txtOffsetY.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetY", "0.00")


            Case "1"

                Dim A2, A3 As String()
                Dim e1, e2 As String

                A2 = Nothing : A3 = Nothing : e1 = Nothing : e2 = Nothing

                With listFrm1
                    If .Count = 1 Then
                        ' Column 10 is split on a comma into X and Y. A text with no comma gets an
                        ' empty second part, so "Center" becomes ("Center", "").
                        A2 = Split(.Item(0).SubItems(10).Text, ",")
                        If UBound(A2) = 0 Then ReDim Preserve A2(1) : A2(1) = ""
                        e1 = A2(0)
                        e2 = A2(1)
                    Else
                        ' For several rows, each part is tracked separately in e1 and e2.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2 = Split(.Item(iFirst).SubItems(10).Text, ",")
                                A3 = Split(.Item(iFirst + 1).SubItems(10).Text, ",")
                            Else
                                ' Later rows are compared with the running result, so a part
                                ' marked mixed stays mixed, as in the scale below.
                                A2(0) = e1
                                A2(1) = e2
                                A3 = Split(.Item(iFirst + 1).SubItems(10).Text, ",")
                            End If
                            ' Both sides are padded to two parts before comparing, so a one-part
                            ' text compares as having an empty second part.
                            If UBound(A2) = 0 Then
                                ReDim Preserve A2(1)
                                A2(1) = ""
                            End If
                            If UBound(A3) = 0 Then
                                ReDim Preserve A3(1)
                                A3(1) = ""
                            End If

                            ' There are four outcomes. Equal parts are kept. If both parts differ,
                            ' both become STR_COMBOX_TEXT1 and the loop stops. If one part
                            ' differs, only that part is marked. Rows "10,20" and "10,25" give e1
                            ' = "10" and e2 = STR_COMBOX_TEXT1.
                            If A2(0) = A3(0) And A2(1) = A3(1) Then
                                e1 = A2(0)
                                e2 = A2(1)
                            Else
                                If A2(0) <> A3(0) And A2(1) <> A3(1) Then
                                    e1 = STR_COMBOX_TEXT1
                                    e2 = STR_COMBOX_TEXT1
                                    Exit For
                                Else
                                    If A2(0) <> A3(0) And A2(1) = A3(1) Then
                                        e1 = STR_COMBOX_TEXT1 : e2 = A2(1)
                                    Else
                                        If A2(0) = A3(0) And A2(1) <> A3(1) Then
                                            e1 = A2(0) : e2 = STR_COMBOX_TEXT1
                                        End If
                                    End If
                                End If
                            End If
                        Next iFirst
                    End If
                End With

                '----  ちゃんと「---」で表現
                A1 = e1 & "," & e2

                '----  むりやり???
                chkCenter.CheckState = CheckState.Unchecked
                ' A1 joins the two parts with a comma. chkCenter was unchecked just before, so it
                ' ends up checked only for "Center,".
                Select Case A1
                    ' A single Center value checks both CheckBox8 and chkCenter and shows the
                    ' saved offsets.
                    Case "Center,"
                        CheckBox8.CheckState = CheckState.Checked
                        chkCenter.CheckState = CheckState.Checked
                        txtOffsetX.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetX", "0.00")
                        txtOffsetY.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetY", "0.00")
                    ' The literal "*****,*****" case sets CheckBox8 to indeterminate and writes
                    ' STR_COMBOX_TEXT1 into both offset boxes.
                    Case "*****,*****"
                        CheckBox8.ThreeState = True
                        CheckBox8.CheckState = CheckState.Indeterminate
                        txtOffsetX.Text = STR_COMBOX_TEXT1
                        txtOffsetY.Text = STR_COMBOX_TEXT1
                    ' A single --- value clears CheckBox8 and shows the saved offsets.
                    Case "---,"
                        CheckBox8.CheckState = CheckState.Unchecked
                        txtOffsetX.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetX", "0.00")
                        txtOffsetY.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "OffsetY", "0.00")
                    Case Else
                        ' Otherwise, the two parts are shown as offsets. If either part is
                        ' STR_COMBOX_TEXT1, CheckBox8 becomes indeterminate, and an empty Y beside
                        ' a mixed X is also shown as STR_COMBOX_TEXT1. Rows that all read "10,20"
                        ' give Checked with X 10 and Y 20.
                        If e1 = STR_COMBOX_TEXT1 Then
                            CheckBox8.ThreeState = True
                            CheckBox8.CheckState = CheckState.Indeterminate
                            txtOffsetX.Text = e1
                            If e2 = "" Then e2 = STR_COMBOX_TEXT1
                            txtOffsetY.Text = e2
                        Else
                            If e2 = STR_COMBOX_TEXT1 Then
                                CheckBox8.ThreeState = True
                                CheckBox8.CheckState = CheckState.Indeterminate
                                txtOffsetX.Text = e1
                                txtOffsetY.Text = e2
                            Else
                                CheckBox8.CheckState = CheckState.Checked
                                txtOffsetX.Text = e1
                                txtOffsetY.Text = e2
                            End If
                        End If
                End Select
        End Select

        '----  表示(VIEW)
        Select Case SET_SCRIPT_FLAG
            Case "0"
                ' Mode "0" shows the saved view kind, or the third item of ComboBox4 when none is
                ' saved, and shows the saved window name in cmbView.
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "View", "")
                If A1 <> "" Then
                    ComboBox4.Text = A1
                Else
                    ComboBox4.Text = ComboBox4.Items(2)
                End If

                cmbView.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "WindowName", "")

            Case "1"

                Dim n0, n2, n3, n4, n5 As String
                Dim A2tmp() As String
                Dim A3tmp() As String
                Dim nView() As String
                Dim nIndexView As Integer
                Dim bolView As Boolean
                Dim BBool_b1 As Integer
                Dim a4, a5, a6, a7 As String()
                Dim bool_a1, bool_a2, bool_a3, bool_a4 As Boolean

                n0 = Nothing : n2 = Nothing : n4 = Nothing : n3 = Nothing
                n5 = Nothing : A2tmp = Nothing : A3tmp = Nothing : nView = Nothing
                ' ArView holds the saved window-name list. It is used at the end to add saved
                ' names not already in cmbView.
                Dim ArView As String() = Split(VB.GetSetting(Application.ProductName, "ScriptSetting", "WindowNameList", ""), STR_CMD_SEPARATOR)

                With listFrm1
                    If .Count = 1 Then
                        A1 = .Item(0).SubItems(8).Text
                        A2tmp = Split(A1, "/")
                        ' Column 8 is split on /. A 窓 text has two more parts, each an x,y pair; a
                        ' ビュー text has a name as part 1. For "窓/1,2/3,4", n2 = 1, n3 = 2, n4 = 3
                        ' and n5 = 4.
                        If A1.StartsWith("窓") Then
                            A3tmp = Split(A2tmp(1), ",")
                            n2 = A3tmp(0)
                            n3 = A3tmp(1)

                            A3tmp = Split(A2tmp(2), ",")
                            n4 = A3tmp(0)
                            n5 = A3tmp(1)
                        ElseIf A1.StartsWith("ビュー") Then
                            n0 = A2tmp(1)
                        End If
                    Else
                        ' For several rows, A2tmp and A3tmp hold the split texts of the current
                        ' pair. A2tmp takes over the previous A3tmp array itself.
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2tmp = Split(.Item(iFirst).SubItems(8).Text, "/")
                                A3tmp = Split(.Item(iFirst + 1).SubItems(8).Text, "/")
                            Else
                                A2tmp = A3tmp
                                A3tmp = Split(.Item(iFirst + 1).SubItems(8).Text, "/")
                            End If

                            ' Rows of different kinds add STR_COMBOX_TEXT1 to ComboBox4, make it
                            ' the shown kind and stop the loop. Names and coordinates keep
                            ' whatever earlier pairs set.
                            If A2tmp(0) <> A3tmp(0) Then
                                A2tmp(0) = STR_COMBOX_TEXT1
                                ComboBox4.Items.Add(STR_COMBOX_TEXT1)
                                Exit For
                            Else
                                Select Case A2tmp(0)
                                    Case "ビュー"
                                        ' For ビュー rows, distinct view names are collected in nView
                                        ' the same way as layouts. Any difference sets n0 to
                                        ' STR_COMBOX_TEXT1 for good, since only the first pair can
                                        ' set it to a name.
                                        If A2tmp(1) <> A3tmp(1) Then
                                            If iFirst = 0 Then
                                                nIndexView = 1
                                                ReDim nView(nIndexView)
                                                nView(0) = A2tmp(1)
                                                nView(1) = A3tmp(1)
                                            Else
                                                bolView = False
                                                For BBool_b1 = 0 To nView.Length - 1
                                                    If nView(BBool_b1) = A3tmp(1) Then
                                                        bolView = True
                                                        Exit For
                                                    Else
                                                        bolView = False
                                                    End If
                                                Next BBool_b1
                                                If bolView = False Then
                                                    nIndexView += 1
                                                    ReDim Preserve nView(nIndexView)
                                                    nView(nIndexView) = A3tmp(1)
                                                End If
                                            End If
                                            '---  すべて変更
                                            n0 = STR_COMBOX_TEXT1
                                        Else
                                            If iFirst = 0 Then
                                                nIndexView = 0
                                                ReDim nView(nIndexView)
                                                nView(0) = A2tmp(1)
                                                n0 = A2tmp(1)
                                            End If
                                        End If
                                    ' For 窓 rows, each of the four coordinates is compared on its
                                    ' own. bool_a1 to bool_a4 keep a coordinate at
                                    ' STR_COMBOX_TEXT1 once any pair has differed there.
                                    Case "窓"
                                        a4 = Split(A2tmp(1), ",")
                                        a5 = Split(A2tmp(2), ",")
                                        a6 = Split(A3tmp(1), ",")
                                        a7 = Split(A3tmp(2), ",")


                                        If a4(0) <> a6(0) Then
                                            n2 = STR_COMBOX_TEXT1 : bool_a1 = True
                                        Else
                                            If bool_a1 = False Then n2 = a4(0)
                                        End If
                                        If a4(1) <> a6(1) Then
                                            n3 = STR_COMBOX_TEXT1 : bool_a2 = True
                                        Else
                                            If bool_a2 = False Then n3 = a4(1)
                                        End If
                                        If a5(0) <> a7(0) Then
                                            n4 = STR_COMBOX_TEXT1 : bool_a3 = True
                                        Else
                                            If bool_a3 = False Then n4 = a5(0)
                                        End If
                                        If a5(1) <> a7(1) Then
                                            n5 = STR_COMBOX_TEXT1 : bool_a4 = True
                                        Else
                                            If bool_a4 = False Then n5 = a5(1)
                                        End If
                                End Select
                            End If
                        Next iFirst
                        ' A mixed view name is also offered as an item of cmbView.
                        If n0 = STR_COMBOX_TEXT1 Then
                            cmbView.Items.Add(STR_COMBOX_TEXT1)
                        End If
                    End If
                    ' ComboBox4 shows the kind from A2tmp(0), which is STR_COMBOX_TEXT1 when the
                    ' kinds differed.
                    ComboBox4.Text = A2tmp(0)
                    cmbView.Text = n0
                    ' txtView2 shows n4 and txtView3 shows n3. So for "窓/1,2/3,4", txtView1 to
                    ' txtView4 read 1, 3, 2, 4.
                    txtView1.Text = n2
                    txtView2.Text = n4
                    txtView3.Text = n3
                    txtView4.Text = n5
                End With

                ' nView is an array only when ビュー rows were compared in pairs. Otherwise, the
                ' single name n0 is added.
                If IsArray(nView) = True Then
                    Call cmbGet(cmbView, Join(nView, STR_CMD_SEPARATOR), STR_CMD_SEPARATOR)
                Else
                    cmbView.Items.Add(n0)
                End If

                ' Saved names already in cmbView are blanked in ArView before it is passed to
                ' cmbGet, as with the layout list.
                For iFirst = 0 To cmbView.Items.Count - 1
                    For i = 0 To ArView.GetLength(0) - 1
                        If CStr(cmbView.Items(iFirst)) = ArView(i) Then
                            ArView(i) = ""
                        End If
                    Next
                Next
                Call cmbGet(cmbView, Join(ArView, STR_CMD_SEPARATOR), STR_CMD_SEPARATOR)
        End Select

        '----  測定単位へのフィット
        Select Case SET_SCRIPT_FLAG
            '----  0　：　デフォルト値変更の時
            Case "0"
                ' MeasureFit "1" checks chkFit. Both measure values fall back to 1 and are raised
                ' to 1 when saved lower, so 0.5 becomes 1.
                A1 = VB.GetSetting(Application.ProductName, "ScriptSetting", "MeasureFit", "1")

                If A1 = "1" Then
                    chkFit.CheckState = CheckState.Checked
                Else
                    chkFit.CheckState = CheckState.Unchecked
                End If

                txtMeasure1.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure1", "1")

                If CDbl(txtMeasure1.Text) < 1 Then txtMeasure1.Text = "1"

                txtMeasure2.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure2", "1")

                If CDbl(txtMeasure2.Text) < 1 Then txtMeasure2.Text = "1"

                ' Measure2 is searched from index 0 to UBound - 1. A match at i selects item i + 1
                ' of ComboBox5, so a match at Measure2(2) selects index 3. No match selects index
                ' 0.
                For i = 0 To UBound(Measure2) - 1
                    If txtMeasure2.Text = Measure2(i) Then
                        ComboBox5.SelectedIndex = i + 1
                        GoTo Measure2_Select_End
                    End If
                Next i
                ComboBox5.SelectedIndex = 0
Measure2_Select_End:

            Case "1"

                Dim A2, A3 As String()
                Dim a4, a5 As String

                A2 = Nothing : A3 = Nothing : a4 = Nothing : a5 = Nothing

                With listFrm1
                    If .Count = 1 Then
                        ' Column 9 is split on = into two parts and padded like the offset, so
                        ' "Fit" becomes ("Fit", "").
                        A2 = Split(.Item(0).SubItems(9).Text, "=")
                        If UBound(A2) = 0 Then ReDim Preserve A2(1) : A2(1) = ""
                        a4 = A2(0)
                        a5 = A2(1)
                    Else
                        For iFirst = 0 To .Count - 2
                            If iFirst = 0 Then
                                A2 = Split(.Item(iFirst).SubItems(9).Text, "=")
                                A3 = Split(.Item(iFirst + 1).SubItems(9).Text, "=")
                            Else
                                ' Later pairs compare against the running a4 and a5, so a part
                                ' marked STR_COMBOX_TEXT1 stays marked. The four-outcome rule of
                                ' the offset applies.
                                A2(0) = a4
                                A2(1) = a5
                                A3 = Split(.Item(iFirst + 1).SubItems(9).Text, "=")
                            End If
                            If UBound(A2) = 0 Then
                                ReDim Preserve A2(1)
                                A2(1) = ""
                            End If
                            If UBound(A3) = 0 Then
                                ReDim Preserve A3(1)
                                A3(1) = ""
                            End If

                            If A2(0) = A3(0) And A2(1) = A3(1) Then
                                a4 = A2(0)
                                a5 = A2(1)
                            Else
                                If A2(0) <> A3(0) And A2(1) <> A3(1) Then
                                    a4 = STR_COMBOX_TEXT1
                                    a5 = STR_COMBOX_TEXT1
                                    Exit For
                                Else
                                    If A2(0) <> A3(0) And A2(1) = A3(1) Then
                                        a4 = STR_COMBOX_TEXT1 : a5 = A2(1)
                                    Else
                                        If A2(0) = A3(0) And A2(1) <> A3(1) Then
                                            a4 = A2(0) : a5 = STR_COMBOX_TEXT1
                                        End If
                                    End If
                                End If
                            End If
                        Next iFirst
                    End If
                End With

                '----  ちゃんと「---」で表現
                A1 = a4 & "," & a5

                '----  むりやり???
                chkFit.CheckState = CheckState.Unchecked
                ' Uses the same case mapping as the offset. "Fit," checks CheckBox7 and chkFit and
                ' shows the saved measures, and "---," clears CheckBox7. A mixed part makes it
                ' indeterminate, and two plain values check it. Rows that all read "1=100" show 1
                ' and 100.
                Select Case A1
                    Case "Fit,"
                        CheckBox7.CheckState = CheckState.Checked
                        chkFit.CheckState = CheckState.Checked
                        txtMeasure1.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure1", "1")
                        txtMeasure2.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure2", "1")
                    Case "*****,*****"
                        CheckBox7.ThreeState = True
                        CheckBox7.CheckState = CheckState.Indeterminate
                        txtMeasure1.Text = STR_COMBOX_TEXT1
                        txtMeasure2.Text = STR_COMBOX_TEXT1
                    Case "---,"
                        CheckBox7.CheckState = CheckState.Unchecked
                        txtMeasure1.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure1", "1")
                        txtMeasure2.Text = VB.GetSetting(Application.ProductName, "ScriptSetting", "Measure2", "1")
                    Case Else
                        If a4 = STR_COMBOX_TEXT1 Then
                            CheckBox7.ThreeState = True
                            CheckBox7.CheckState = CheckState.Indeterminate
                            If a5 = "" Then a5 = STR_COMBOX_TEXT1
                            txtMeasure1.Text = a4
                            txtMeasure2.Text = a5
                        Else
                            If a5 = STR_COMBOX_TEXT1 Then
                                CheckBox7.ThreeState = True
                                CheckBox7.CheckState = CheckState.Indeterminate
                                txtMeasure1.Text = a4
                                txtMeasure2.Text = a5
                            Else
                                CheckBox7.CheckState = CheckState.Checked
                                txtMeasure1.Text = a4
                                txtMeasure2.Text = a5
                            End If
                        End If
                End Select


                ' ComboBox5 is matched against Measure2 only when the first measure is exactly
                ' "1". Any other value, including STR_COMBOX_TEXT1, selects index 0.
                If txtMeasure1.Text = "1" Then
                    For iFirst = 0 To UBound(Measure2) - 1
                        If txtMeasure2.Text = Measure2(iFirst) Then
                            ComboBox5.SelectedIndex = iFirst + 1
                            GoTo Table0Select
                        End If
                    Next iFirst
                End If
                ComboBox5.SelectedIndex = 0
Table0Select:

        End Select

        ' GetCheckBox runs for every mode that reaches this point and receives the mode text and
        ' iACLT.
        Call GetCheckBox(SET_SCRIPT_FLAG, iACLT)
        '----  チェックボックスオプション


        Select Case SET_SCRIPT_FLAG
            ' Only in mode "1" are ComboBox1, 2 and 3 passed to WarnIfNotInList, after their texts
            ' were set from the rows.
            Case "1"
                Call WarnIfNotInList(ComboBox1)
                Call WarnIfNotInList(ComboBox2)
                Call WarnIfNotInList(ComboBox3)
        End Select

        ' On a normal finish, loading is marked done and the form is shown.
        Me.Tag = 0
        Me.Visible = True

        Exit Sub

ErrHand:
        Select Case Err.Number
            ' Error 5 (invalid procedure call or argument) and error 76 (path not found) resume at
            ' the statement after the failing one, so loading continues with that step skipped.
            Case 5, 76
                Resume Next
        End Select
        ' Any other error shows its number, description, this handler's name and Err.Erl. Tag is
        ' then cleared, and the handler leaves without running the remaining sections.
        MsgBox("エラーナンバー:    " & Err.Number & vbNewLine & _
               "エラー内容:       " & Err.Description & vbNewLine & _
               "エラープロシージャ: " & "< OptionForm_Load >" & vbNewLine & _
               "エラー行番号:    " & Err.Erl, _
               MsgBoxStyle.Critical, Application.ProductName)
        Me.Tag = 0
        Exit Sub


    End Sub

End Class
