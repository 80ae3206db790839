Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

    '-- 設定をセーブするときはここでセーブとレジストリの収集をする --
    Private Sub SaveSettingForm(Optional ByVal sWindow As String = "0")

        ' The loop counters change roles between cases: in "1", "5", "6" and "7" j walks the rows
        ' of listFrm1, while in "2", "3" and "4" i walks the rows and j the columns; in "1" and
        ' "5" i walks the columns.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' strLayout holds one column's new text in cases "1" and "3". Case "1" relies on it being
        ' Nothing when column 13 starts, which is why several columns set it back to Nothing after
        ' writing.
        Dim strLayout As String
        Dim strFileName As String
        ' strString does the same job for cases "4" and "5", and is set back to Nothing after each
        ' column is written.
        Dim strString As String
        ' strAry is reused for parts split on "|" in case "1" and on "・" in case "7". Every use
        ' fills it by Split or ReDim before writing a part, so no parts carry over from a previous
        ' row.
        Dim strAry() As String
        ' strCell holds the kept half of an "x,y" offset in column 10 of case "1".
        Dim strCell As String
        ' chkMs captures the case-matching choice once, before the rows of case "5" are walked.
        Dim chkMs As Boolean
        ' idx4 and idx5 are 1-based positions as used by InStr, Left and Mid; idx5 is 0 when InStr
        ' finds no match.
        Dim idx4 As Integer
        Dim idx5 As Integer
        ' strPurgeJoin collects the eight purge slots of column 30 in case "6" and is emptied at
        ' the start of each row.
        Dim strPurgeJoin As String
        ' strStringDel is the working copy of the name that the case-insensitive replace in case
        ' "5" rewrites match by match.
        Dim strStringDel As String

        ' The wait cursor is set before any registry write or row change, so it shows during long
        ' passes over many rows.
        Me.Cursor = Cursors.WaitCursor

        Try

            ' sWindow picks the work. "0" writes every setting to the registry. "1" to "7"
            ' copy one page's choices into the matching columns of every row in listFrm1. Any
            ' other value changes nothing.
            Select Case sWindow

                ' Called with no argument, sWindow is "0", so the default call saves every
                ' setting. All keys but SelectScript and TabPage go to the "ScriptSetting" section
                ' of the VB and VBA program settings under the product name, and a key renamed
                ' here leaves its old value behind under the old name.
                Case "0"

                    ' The layout is stored after ChgModelString, the same conversion the list
                    ' uses when it compares against "Model".
                    SaveSetting((Application.ProductName), "ScriptSetting", "Layout", ChgModelString(cmbLayout.Text))
                    ' Profile keeps the combo text as shown, without the ChgModelString conversion
                    ' applied to Layout.
                    SaveSetting((Application.ProductName), "ScriptSetting", "Profile", cmbProfile.Text)
                    ' All saved lists share the separator "^/';", so changing it here changes
                    ' the stored format of every list.
                    SaveSetting((Application.ProductName), "ScriptSetting", "LayoutList", cmbLayoutSave(cmbLayout, STR_CMD_SEPARATOR))
                    ' OutPutDevice and Paper hold the same texts that case "1" copies into columns
                    ' 3 and 4.
                    SaveSetting((Application.ProductName), "ScriptSetting", "OutPutDevice", ComboBox1.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "Paper", ComboBox3.Text)
                    ' CStr of a CheckState stores its number: 0 unchecked, 1 checked, 2
                    ' indeterminate. Radio button values are stored as "True" or "False".
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileSave", CStr(CheckBox0.CheckState))
                    ' Only the first radio button of each pair is stored, and False stands for the
                    ' other choice. Case "1" reads the same pairs: RadioButton1 True gives "はい" in
                    ' column 14 and False gives "はい(印刷しない)".
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileSavePrint", CStr(RadioButton1.Checked))
                    ' Millimeter, HighWide and UpDown pair CheckBox1, CheckBox2 and CheckBox3 with
                    ' the radio buttons that case "1" turns into columns 5, 6 and 7.
                    SaveSetting((Application.ProductName), "ScriptSetting", "Millimeter", CStr(CheckBox1.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "MillimeterMM", CStr(RadioButton3.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "HighWide", CStr(CheckBox2.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "HighWideHight", CStr(RadioButton5.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "UpDown", CStr(CheckBox3.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "UpDownYes", CStr(RadioButton9.Checked))
                    ' View is the view type that case "1" switches on for column 8, and WindowName
                    ' is the cmbView text used when that type is "ビュー".
                    SaveSetting((Application.ProductName), "ScriptSetting", "View", ComboBox4.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowName", cmbView.Text)
                    ' The text and the list of cmbView go under separate keys; the list is
                    ' whatever cmbSave builds from cmbView with the shared separator.
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowNameList", cmbSave(cmbView, STR_CMD_SEPARATOR))
                    ' CSng throws on empty or non-numeric text. The Catch then skips every key
                    ' after this one, while the keys above stay written. The key names pair
                    ' txtView1/txtView3 as the left corner and txtView2/txtView4 as the right.
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowLeftX", Format(CSng(txtView1.Text), "0.######"))
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowLeftY", Format(CSng(txtView3.Text), "0.######"))
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowRightX", Format(CSng(txtView2.Text), "0.######"))
                    SaveSetting((Application.ProductName), "ScriptSetting", "WindowRightY", Format(CSng(txtView4.Text), "0.######"))
                    ' Measure and MeasureFit come from CheckBox7 and chkFit, which case "1" turns
                    ' into "Fit" or "a=b" in column 9.
                    SaveSetting((Application.ProductName), "ScriptSetting", "Measure", CStr(CheckBox7.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "MeasureFit", CStr(chkFit.CheckState))
                    ' The two scale fields are stored as typed, with no numeric conversion, so
                    ' unlike the window corners they cannot make the save fail.
                    SaveSetting((Application.ProductName), "ScriptSetting", "Measure1", txtMeasure1.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "Measure2", txtMeasure2.Text)
                    ' Offset and OffsetCenter come from CheckBox8 and chkCenter, the same pair
                    ' that drives column 10 in case "1".
                    SaveSetting((Application.ProductName), "ScriptSetting", "Offset", CStr(CheckBox8.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "OffsetCenter", CStr(chkCenter.CheckState))
                    ' "0.00" keeps two decimals, so 1.5 is stored as "1.50". CDbl throws on
                    ' non-numeric text, which stops the save here.
                    SaveSetting((Application.ProductName), "ScriptSetting", "OffsetX", Format(CDbl(txtOffsetX.Text), "0.00"))
                    ' Case "1" formats these fields with Val instead, which gives 0 for text that
                    ' does not start with a number, so text that stops the save here can still be
                    ' applied to the list.
                    SaveSetting((Application.ProductName), "ScriptSetting", "OffsetY", Format(CDbl(txtOffsetY.Text), "0.00"))
                    ' StyleTable is the ComboBox2 text that case "1" writes to column 11.
                    SaveSetting((Application.ProductName), "ScriptSetting", "StyleTable", ComboBox2.Text)
                    ' LineBorder and LineBorderYes feed column 12, where RadioButton7 True gives
                    ' "使用" and False gives "不使用".
                    SaveSetting((Application.ProductName), "ScriptSetting", "LineBorder", CStr(CheckBox4.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "LineBorderYes", CStr(RadioButton7.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "LineShadow", CStr(CheckBox5.CheckState))
                    ' Booleans count as -1 when True under Option Strict Off. With one button
                    ' checked, this stores 1 for RadioButton11, -1 for RadioButton12, -2 for
                    ' RadioButton13, -3 for RadioButton14, and 0 when none is checked. The
                    ' first term's sign differs from the other three, so the stored codes are
                    ' not 1 to 4.
                    SaveSetting((Application.ProductName), "ScriptSetting", "LineShadowYes", CStr(-1 * RadioButton11.Checked + RadioButton12.Checked + RadioButton13.Checked * 2 + RadioButton14.Checked * 3))
                    ' The quality text is saved whichever shading option is selected; case "1"
                    ' uses it only for the rendering choice.
                    SaveSetting((Application.ProductName), "ScriptSetting", "LineShadowQuality", cmbQuality.Text)
                    ' These three pairs feed the three "|" parts of column 13 on layout rows. The
                    ' keys here run hidden lines, viewports, lineweights, while the parts in
                    ' column 13 run hidden lines, lineweights, viewports.
                    SaveSetting((Application.ProductName), "ScriptSetting", "PlotHidden", CStr(CheckBox11.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "PlotHiddenYes", CStr(RadioButton19.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "DrawViewportsFirst", CStr(CheckBox10.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "DrawViewportsFirstYes", CStr(RadioButton17.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ScaleLineweights", CStr(CheckBox9.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ScaleLineweightsYes", CStr(RadioButton15.Checked))
                    ' None of the list cases in this method reads chkPROXYNOTICE, chkISAVEBAK,
                    ' chkReadOnly, chkQuit or chkPrintStamp, so their only effect here is the
                    ' stored value.
                    SaveSetting((Application.ProductName), "ScriptSetting", "ProxynoticeEnb", CStr(chkPROXYNOTICE.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "IsaveBakEnb", CStr(chkISAVEBAK.CheckState))
                    ' Unlike its neighbours, this stores Checked, a Boolean, so the value is
                    ' "True" or "False" rather than a CheckState number.
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReadOnlyDlg", CStr(chkReadOnly.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "LTQuit", CStr(chkQuit.CheckState))
                    ' SelectedIndex + 1 stores 0 when nothing is selected. This key and
                    ' "TabPage" go under the "OptionForm" section, not "ScriptSetting".
                    SaveSetting((Application.ProductName), "OptionForm", "SelectScript", cmbScrSetting.SelectedIndex + 1)
                    ' The interval is stored in tenths as an integer string, so 2.5 becomes
                    ' "25", and CInt rounds a half to the even neighbour. Case "3" shows the
                    ' same value in seconds, not tenths.
                    SaveSetting((Application.ProductName), "ScriptSetting", "SlideShowTime", CStr(CInt(NumUPTime.Value * 10)))
                    ' The leading minus turns the True = -1 sums positive: rdoZoom1 gives 1,
                    ' rdoZoom2 gives 2, rdoZoom3 gives 3, none checked gives 0. With Option
                    ' Strict off, the Integer is converted to the String that SaveSetting
                    ' takes.
                    SaveSetting((Application.ProductName), "ScriptSetting", "SlideShowZoom", -(rdoZoom1.Checked + rdoZoom2.Checked * 2 + rdoZoom3.Checked * 3))
                    SaveSetting((Application.ProductName), "ScriptSetting", "PrintStampENB", CStr(chkPrintStamp.CheckState))
                    ' Checked is True for both the checked and the indeterminate state of a
                    ' CheckBox, so an indeterminate chkTextREP1 or chkTextREP2 is stored as
                    ' "True", while case "4" treats that state as leaving the rows alone.
                    SaveSetting((Application.ProductName), "ScriptSetting", "chkTextREP1", CStr(chkTextREP1.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "chkTextREP2", CStr(chkTextREP2.Checked))
                    ' The current texts of the four replace fields and the two rename fields are
                    ' stored apart from their lists further down.
                    SaveSetting((Application.ProductName), "ScriptSetting", "TextReplace1", cmbTextReplace1.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "TextReplace2", cmbTextReplace2.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "TextReplace3", cmbTextReplace3.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "TextReplace4", cmbTextReplace4.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRename1", cmbFile1.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRename2", cmbFile2.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList1", cmbSave(cmbTextReplace1, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList2", cmbSave(cmbTextReplace2, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList3", cmbSave(cmbTextReplace3, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList4", cmbSave(cmbTextReplace4, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRenameList1", cmbSave(cmbFile1, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRenameList2", cmbSave(cmbFile2, STR_CMD_SEPARATOR))
                    ' cmbData is the format name that case "2" writes to column 18 when it matches
                    ' one of the listed constants.
                    SaveSetting((Application.ProductName), "ScriptSetting", "cmbData", cmbData.Text)
                    ' chkBigSmall and chkWord feed columns 25 and 26 in case "4", and
                    ' chkBigSmallFile sets case matching for the rename in case "5". These keys
                    ' keep the full CheckState, including indeterminate.
                    SaveSetting((Application.ProductName), "ScriptSetting", "chkWord", CStr(chkWord.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "chkBigSmall", CStr(chkBigSmall.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "chkBigSmallFile", CStr(chkBigSmallFile.CheckState))
                    ' CheckBox20 to CheckBox28 and CheckBox30 are the purge and layer-delete
                    ' choices that case "6" writes to columns 30 and 31.
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox20", CStr(CheckBox20.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox21", CStr(CheckBox21.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox22", CStr(CheckBox22.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox23", CStr(CheckBox23.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox24", CStr(CheckBox24.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox25", CStr(CheckBox25.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox26", CStr(CheckBox26.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox27", CStr(CheckBox27.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox28", CStr(CheckBox28.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox30", CStr(CheckBox30.CheckState))
                    ' The cmbLyDel text is what case "6" appends after "する・" in column 31.
                    SaveSetting((Application.ProductName), "ScriptSetting", "cmbLyDel", cmbLyDel.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "cmbLyDelList", cmbSave(cmbLyDel, STR_CMD_SEPARATOR))
                    ' CheckBox40 to CheckBox46 drive columns 33, 36 and 37 and the parts of column
                    ' 38 in case "7".
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox40", CStr(CheckBox40.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox41", CStr(CheckBox41.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox42", CStr(CheckBox42.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox43", CStr(CheckBox43.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox44", CStr(CheckBox44.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox45", CStr(CheckBox45.CheckState))
                    SaveSetting((Application.ProductName), "ScriptSetting", "CheckBox46", CStr(CheckBox46.CheckState))
                    ' ToString on a Boolean gives the same "True" or "False" as CStr. Both buttons
                    ' of each pair are stored, so a state with neither RadioButton23 nor
                    ' RadioButton24 checked, which case "7" treats as leaving the text type alone,
                    ' is kept.
                    SaveSetting((Application.ProductName), "ScriptSetting", "RadioButton23", RadioButton23.Checked.ToString())
                    SaveSetting((Application.ProductName), "ScriptSetting", "RadioButton24", RadioButton24.Checked.ToString())
                    SaveSetting((Application.ProductName), "ScriptSetting", "RadioButton41", RadioButton41.Checked.ToString())
                    SaveSetting((Application.ProductName), "ScriptSetting", "RadioButton42", RadioButton42.Checked.ToString())
                    ' These combo texts are the values case "7" writes into columns 34 to 38; they
                    ' are saved even when a field shows STR_COMBOX_TEXT1.
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox6", ComboBox6.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox7", ComboBox7.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox8", ComboBox8.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox9", ComboBox9.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox10", ComboBox10.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox11", ComboBox11.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox12", ComboBox12.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox13", ComboBox13.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox16", ComboBox16.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox21", ComboBox21.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox22", ComboBox22.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox23", ComboBox23.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox24", ComboBox24.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox14", ComboBox14.Text)
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox15", ComboBox15.Text)
                    ' Each list key stores what cmbSave returns for that combo with the shared
                    ' separator.
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox6List", cmbSave(ComboBox6, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox8List", cmbSave(ComboBox8, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox9List", cmbSave(ComboBox9, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox10List", cmbSave(ComboBox10, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox11List", cmbSave(ComboBox11, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox12List", cmbSave(ComboBox12, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox13List", cmbSave(ComboBox13, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox16List", cmbSave(ComboBox16, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox21List", cmbSave(ComboBox21, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox22List", cmbSave(ComboBox22, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox23List", cmbSave(ComboBox23, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox24List", cmbSave(ComboBox24, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox14List", cmbSave(ComboBox14, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ComboBox15List", cmbSave(ComboBox15, STR_CMD_SEPARATOR))
                    ' SelectedIndex is -1 when no tab is selected; the number is stored as is,
                    ' without the +1 applied to SelectScript.
                    SaveSetting((Application.ProductName), "OptionForm", "TabPage", TabControl1.SelectedIndex)
                    ' AutoInput stores Checked, so an indeterminate chkAutoInput is saved as
                    ' "True".
                    SaveSetting((Application.ProductName), "ScriptSetting", "AutoInput", CStr(chkAutoInput.Checked))
                    SaveSetting((Application.ProductName), "ScriptSetting", "AutoInputText", cmbAutoInput.Text)

                ' Case "1" rewrites columns 2 to 14 of every row from the main page. Each row is
                ' finished before the next starts, and within a row the columns go in ascending
                ' order.
                Case "1"

                    ' In every list case below, an indeterminate checkbox or a field showing
                    ' STR_COMBOX_TEXT1 leaves each row's own value in place. A cleared
                    ' checkbox usually writes "---".
                    strLayout = Nothing

                    ' Rows are read by index from 0 to Count - 1; with no rows the body never runs
                    ' and nothing changes.
                    For j = 0 To listFrm1.Count - 1
                        ' Rows that carry their own subitem colours are reset to the window
                        ' text colour and returned to item style before their values are
                        ' rewritten.
                        If listFrm1(j).UseItemStyleForSubItems = False Then
                            ' Every subitem of the row goes back to the window text colour before
                            ' the row's values change.
                            For k = 0 To listFrm1(j).SubItems.Count - 1
                                listFrm1(j).SubItems(k).ForeColor = System.Drawing.SystemColors.WindowText
                            Next
                            listFrm1(j).UseItemStyleForSubItems = True
                        End If

                        ' Inside the With, .Item(n) is subitem n of the current row.
                        With listFrm1(j).SubItems
                            ' Columns 2 to 14 are handled in order. Cases 8 and 13 read column
                            ' 2, and case 10 reads column 8, after those were rewritten
                            ' earlier for the same row.
                            For i = 2 To 14
                                Select Case i
                                    Case 2
                                        'レイアウト情報から処理してくる！
                                        If cmbLayout.Text <> STR_COMBOX_TEXT1 Then
                                            ' Column 2 is stored after ChgModelString, and columns
                                            ' 8 and 13 compare it to "Model" through the same
                                            ' conversion.
                                            .Item(i).Text = ChgModelString(cmbLayout.Text)
                                        End If

                                    Case 3
                                        '出力デバイス情報から処理してくる！
                                        If ComboBox1.Text <> STR_COMBOX_TEXT1 Then
                                            .Item(i).Text = ComboBox1.Text
                                        End If

                                    Case 4
                                        '用紙名情報から処理してくる！
                                        If ComboBox3.Text <> STR_COMBOX_TEXT1 Then
                                            .Item(i).Text = ComboBox3.Text
                                        End If

                                    Case 5
                                        '単位はこういう一覧から処理してくる！
                                        If CheckBox1.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                ' With CheckBox1 checked, RadioButton3 off gives
                                                ' "インチ", whatever else the page shows.
                                                If RadioButton3.Checked = True Then
                                                    strLayout = "ミリ"
                                                Else
                                                    strLayout = "インチ"
                                                End If
                                            ElseIf CheckBox1.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                strLayout = "---"
                                            End If
                                            ' With CheckBox1 checked or cleared, strLayout is
                                            ' always set before this write, so the column never
                                            ' receives Nothing.
                                            .Item(i).Text = strLayout
                                            strLayout = Nothing
                                        End If

                                    Case 6
                                        '用紙タテヨコはこういう一覧から処理してくる！
                                        If CheckBox2.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                ' Only RadioButton5 checked gives "縦"; anything
                                                ' else, with CheckBox2 checked, gives "横".
                                                If RadioButton5.Checked = True Then
                                                    strLayout = "縦"
                                                Else
                                                    strLayout = "横"
                                                End If
                                            ElseIf CheckBox2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                strLayout = "---"
                                            End If
                                            .Item(i).Text = strLayout
                                            strLayout = Nothing
                                        End If

                                    Case 7
                                        '図面を上下反転する はこういう一覧から処理してくる！
                                        If CheckBox3.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                ' As above, RadioButton9 decides between "はい" and
                                                ' "いいえ" only while CheckBox3 is checked.
                                                If RadioButton9.Checked = True Then
                                                    strLayout = "はい"
                                                Else
                                                    strLayout = "いいえ"
                                                End If
                                            ElseIf CheckBox3.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                strLayout = "---"
                                            End If
                                            .Item(i).Text = strLayout
                                            strLayout = Nothing
                                        End If

                                    Case 8
                                        '図面範囲/レイアウト/ビュー/窓/図面範囲   基本があればそれを使うのでここで処理したやつを入れる！
                                        strLayout = ComboBox4.Text
                                        Select Case strLayout
                                            Case STR_COMBOX_TEXT1
                                                ' With no view type chosen, a kept value that does
                                                ' not fit the row is cleared: "図面範囲" stays only on
                                                ' Model rows and "レイアウト" only on non-Model rows.
                                                If .Item(i).Text = "図面範囲" AndAlso ChgModelString(.Item(2).Text) <> "Model" Then
                                                    .Item(i).Text = "---"
                                                ElseIf .Item(i).Text = "レイアウト" AndAlso ChgModelString(.Item(2).Text) = "Model" Then
                                                    .Item(i).Text = "---"
                                                End If

                                            Case "ビュー"
                                                ' If cmbView shows STR_COMBOX_TEXT1, the whole
                                                ' column is kept, including its old type.
                                                If cmbView.Text <> STR_COMBOX_TEXT1 Then
                                                    strLayout = strLayout & "/" & cmbView.Text
                                                    .Item(i).Text = strLayout
                                                End If

                                            Case "窓"
                                                ' A new window is written only when all four corner
                                                ' fields are set; one field left at STR_COMBOX_TEXT1
                                                ' keeps the old column whole.
                                                If txtView1.Text <> STR_COMBOX_TEXT1 And txtView2.Text <> STR_COMBOX_TEXT1 And txtView3.Text <> STR_COMBOX_TEXT1 And txtView4.Text <> STR_COMBOX_TEXT1 Then
                                                    ' Writes the type, then the corners as x,y/x,y with
                                                    ' txtView1/txtView3 first and txtView2/txtView4
                                                    ' second: 0, 0, 420, 297 gives "窓/0,0/420,297". CSng
                                                    ' throws on non-numeric text, and the Catch then
                                                    ' ends the pass.
                                                    strLayout = strLayout & "/" & Format(CSng(txtView1.Text), "0.######") & "," & Format(CSng(txtView3.Text), "0.######") & "/" & Format(CSng(txtView2.Text), "0.######") & "," & Format(CSng(txtView4.Text), "0.######")
                                                    .Item(i).Text = strLayout
                                                End If

                                            Case "図面範囲"
                                                ' "図面範囲" is written only to Model rows; other rows
                                                ' keep their value.
                                                If ChgModelString(.Item(2).Text) = "Model" Then
                                                    .Item(i).Text = strLayout
                                                End If

                                            Case "レイアウト"
                                                ' "レイアウト" is written only to non-Model rows; Model
                                                ' rows keep their value.
                                                If ChgModelString(.Item(2).Text) <> "Model" Then
                                                    .Item(i).Text = strLayout
                                                End If

                                            ' Any other view type text is written as it stands, to
                                            ' every row.
                                            Case Else
                                                .Item(i).Text = strLayout
                                        End Select

                                    Case 9
                                        ' chkFit wins over the two scale fields. With CheckBox7
                                        ' checked, chkFit clear and both fields at
                                        ' STR_COMBOX_TEXT1, no branch matches and the column is
                                        ' kept.
                                        If CheckBox7.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                If chkFit.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                    .Item(i).Text = "Fit"
                                                ElseIf txtMeasure1.Text <> STR_COMBOX_TEXT1 And txtMeasure2.Text <> STR_COMBOX_TEXT1 Then
                                                    strLayout = txtMeasure1.Text & "=" & txtMeasure2.Text
                                                    .Item(i).Text = strLayout
                                                ElseIf txtMeasure1.Text = STR_COMBOX_TEXT1 And txtMeasure2.Text <> STR_COMBOX_TEXT1 Then
                                                    ' Keeps the part before "=" from the row and
                                                    ' replaces only the part after it: "1=100" with
                                                    ' txtMeasure2 "50" gives "1=50". If the row text
                                                    ' has no "=", all of it is kept before the new
                                                    ' right part.
                                                    strLayout = Split(.Item(i).Text, "=")(0) & "=" & txtMeasure2.Text
                                                    .Item(i).Text = strLayout
                                                ElseIf txtMeasure1.Text <> STR_COMBOX_TEXT1 And txtMeasure2.Text = STR_COMBOX_TEXT1 Then
                                                    ' Keeps the part after the first "=" from the row:
                                                    ' "1=100" with txtMeasure1 "2" gives "2=100". If the
                                                    ' row text has no "=", all of it is kept after the
                                                    ' new left part.
                                                    strLayout = txtMeasure1.Text & "=" & Microsoft.VisualBasic.Right(.Item(i).Text, Len(.Item(i).Text) - InStr(.Item(i).Text, "=", CompareMethod.Binary))
                                                    .Item(i).Text = strLayout
                                                End If
                                            ElseIf CheckBox7.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                .Item(i).Text = "---"
                                            End If
                                        End If

                                    Case 10
                                        ' With the offset unchanged, a layout row holding
                                        ' "Center" is reset to "0.00,0.00". Centring is kept
                                        ' only for rows whose view column is not "レイアウト".
                                        If CheckBox8.CheckState = System.Windows.Forms.CheckState.Indeterminate AndAlso .Item(8).Text = "レイアウト" AndAlso .Item(i).Text = "Center" Then
                                            .Item(i).Text = "0.00,0.00"
                                        Else
                                            ' The rest of the offset logic runs only when
                                            ' CheckBox8 is checked or cleared; indeterminate on
                                            ' any row other than the one handled above leaves
                                            ' column 10 alone.
                                            If CheckBox8.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                                If CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                    ' chkCenter takes precedence over the two offset
                                                    ' fields, as chkFit does for the scale.
                                                    If chkCenter.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                        ' On a "レイアウト" row the centre choice leaves the
                                                        ' column as it was.
                                                        If .Item(8).Text <> "レイアウト" Then
                                                            .Item(i).Text = "Center"
                                                        End If
                                                    ElseIf txtOffsetX.Text <> STR_COMBOX_TEXT1 And txtOffsetY.Text <> STR_COMBOX_TEXT1 Then
                                                        ' Val reads the leading number and gives 0 for text
                                                        ' that does not start with one. "3" becomes "3.00".
                                                        strLayout = Format(Val(txtOffsetX.Text), "0.00") & "," & Format(Val(txtOffsetY.Text), "0.00")
                                                        .Item(i).Text = strLayout
                                                    ElseIf txtOffsetX.Text = STR_COMBOX_TEXT1 And txtOffsetY.Text <> STR_COMBOX_TEXT1 Then
                                                        ' Takes everything before the first comma, so
                                                        ' "12.50,2.25" gives "12.50". Text with no comma,
                                                        ' such as "Center", comes back whole and is turned
                                                        ' into "0.00" below.
                                                        strCell = Split(.Item(i).Text, ",")(0)
                                                        If strCell = "Center" Then
                                                            strCell = "0.00"
                                                        End If
                                                        ' Example: row "12.50,2.25" with txtOffsetY "4"
                                                        ' gives "12.50,4.00"; the kept X part is not
                                                        ' reformatted.
                                                        strLayout = strCell & "," & Format(Val(txtOffsetY.Text), "0.00")
                                                        .Item(i).Text = strLayout
                                                    ElseIf txtOffsetX.Text <> STR_COMBOX_TEXT1 And txtOffsetY.Text = STR_COMBOX_TEXT1 Then
                                                        ' Takes everything after the first comma. Text
                                                        ' without a comma, such as "Center", comes back
                                                        ' whole and becomes "0.00" below.
                                                        strCell = Microsoft.VisualBasic.Right(.Item(i).Text, Len(.Item(i).Text) - InStr(.Item(i).Text, ",", CompareMethod.Binary))
                                                        If strCell = "Center" Then
                                                            strCell = "0.00"
                                                        End If
                                                        ' Example: row "12.50,2.25" with txtOffsetX "1"
                                                        ' gives "1.00,2.25".
                                                        strLayout = Format(Val(txtOffsetX.Text), "0.00") & "," & strCell
                                                        .Item(i).Text = strLayout
                                                    ElseIf txtOffsetX.Text = STR_COMBOX_TEXT1 And txtOffsetY.Text = STR_COMBOX_TEXT1 AndAlso .Item(8).Text = "レイアウト" Then
                                                        .Item(i).Text = "0.00,0.00"
                                                    End If
                                                ElseIf CheckBox8.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                    .Item(i).Text = "---"
                                                End If
                                            End If
                                        End If

                                    Case 11
                                        '図面スタイル はこういう一覧から処理してくる！
                                        If ComboBox2.Text <> STR_COMBOX_TEXT1 Then
                                            .Item(i).Text = ComboBox2.Text
                                        End If

                                    Case 12
                                        '線の太さ はこういう一覧から処理してくる！
                                        If CheckBox4.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                If RadioButton7.Checked = True Then
                                                    strLayout = "使用"
                                                Else
                                                    strLayout = "不使用"
                                                End If
                                            ElseIf CheckBox4.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                strLayout = "---"
                                            End If
                                            .Item(i).Text = strLayout
                                        End If
                                        ' Cleared in every state, so that case 13 sees no value
                                        ' left from an earlier column.
                                        strLayout = Nothing

                                    Case 13
                                        ' And binds tighter than Or, so this reads as (no
                                        ' layout chosen and the row's layout is Model) or (the
                                        ' chosen layout is Model). Column 2 was already
                                        ' rewritten in case 2 of this pass, so the row's value
                                        ' is the one just applied.
                                        If cmbLayout.Text = STR_COMBOX_TEXT1 And ChgModelString(listFrm1(j).SubItems(2).Text) = "Model" Or ChgModelString(cmbLayout.Text) = "Model" Then
                                            ' This Model branch writes column 13 as a single
                                            ' value, not the three-part layout form.
                                            If CheckBox5.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                                If CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                    ' The caption of CheckBox5 chooses between the
                                                    ' four-way shade output and a plain yes/no. The
                                                    ' comparison is exact, access key marker included.
                                                    If CheckBox5.Text = "シェーディング印刷(&J)" Then
                                                        ' The four options are tested in order, so the first
                                                        ' checked one wins; none checked gives "---".
                                                        If RadioButton11.Checked = True Then
                                                            strLayout = "隠線処理"
                                                        ElseIf RadioButton12.Checked = True Then
                                                            strLayout = "表示どおり"
                                                        ElseIf RadioButton13.Checked = True Then
                                                            strLayout = "ワイヤフレーム"
                                                        ElseIf RadioButton14.Checked = True Then
                                                            ' The rendering choice carries the quality after a
                                                            ' slash, the same cmbQuality text saved under
                                                            ' LineShadowQuality.
                                                            strLayout = "レンダリング/" & cmbQuality.Text
                                                        Else
                                                            strLayout = "---"
                                                        End If
                                                    Else
                                                        ' With any other caption only RadioButton11 is read:
                                                        ' checked gives "はい", anything else "いいえ".
                                                        If RadioButton11.Checked = True Then
                                                            strLayout = "はい"
                                                        Else
                                                            strLayout = "いいえ"
                                                        End If
                                                    End If
                                                ElseIf CheckBox5.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                                    strLayout = "---"
                                                End If
                                            Else
                                                ' With the shade setting unchanged, a Model row
                                                ' holding a layout-form value (one with "|") drops
                                                ' to "---". Any other text is kept.
                                                If .Item(i).Text.IndexOf("|") >= 0 Then
                                                    strLayout = "---"
                                                Else
                                                    strLayout = .Item(i).Text
                                                End If
                                            End If
                                            ' After this write strLayout holds text, so the
                                            ' layout-form branch below is skipped for this row.
                                            .Item(i).Text = strLayout
                                        End If
                                        ' The layout part runs only while strLayout is still
                                        ' Nothing here. For a layout row, column 13 holds
                                        ' three parts joined by "|": hidden lines, lineweight
                                        ' scaling and viewports-last. For example:
                                        ' "隠線処理する|---|最後に印刷しない".
                                        If IsNothing(strLayout) Then
                                            ' This mirrors the Model condition above with "<>":
                                            ' (no layout chosen and the row's layout is not Model)
                                            ' or (the chosen layout is not Model).
                                            If cmbLayout.Text = STR_COMBOX_TEXT1 And ChgModelString(listFrm1(j).SubItems(2).Text) <> "Model" Or ChgModelString(cmbLayout.Text) <> "Model" Then
                                                If .Item(i).Text.IndexOf("|") < 0 Then
                                                    ' A column without "|" starts from three empty
                                                    ' parts, and each part whose checkbox is
                                                    ' indeterminate becomes "---" instead of keeping old
                                                    ' text.
                                                    ReDim strAry(2)
                                                Else
                                                    ' Existing parts are kept by position. If the column
                                                    ' holds fewer than three parts, writing a missing
                                                    ' part throws and the Catch ends the pass.
                                                    strAry = Split(.Item(i).Text, "|")
                                                End If
                                                ' Part 0 comes from CheckBox11 and RadioButton19,
                                                ' part 1 from CheckBox9 and RadioButton15, part 2
                                                ' from CheckBox10 and RadioButton17; a cleared box
                                                ' writes "---" to its part.
                                                If CheckBox11.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                                    If CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                        If RadioButton19.Checked = True Then
                                                            strAry(0) = "隠線処理する"
                                                        Else
                                                            strAry(0) = "隠線処理しない"
                                                        End If
                                                    Else
                                                        strAry(0) = "---"
                                                    End If
                                                ElseIf .Item(i).Text.IndexOf("|") < 0 Then
                                                    strAry(0) = "---"
                                                End If

                                                If CheckBox9.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                                    If CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                        If RadioButton15.Checked = True Then
                                                            strAry(1) = "尺度変更する"
                                                        Else
                                                            strAry(1) = "尺度変更しない"
                                                        End If
                                                    Else
                                                        strAry(1) = "---"
                                                    End If
                                                ElseIf .Item(i).Text.IndexOf("|") < 0 Then
                                                    strAry(1) = "---"
                                                End If

                                                If CheckBox10.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                                    If CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                        If RadioButton17.Checked = True Then
                                                            strAry(2) = "最後に印刷する"
                                                        Else
                                                            strAry(2) = "最後に印刷しない"
                                                        End If
                                                    Else
                                                        strAry(2) = "---"
                                                    End If
                                                ElseIf .Item(i).Text.IndexOf("|") < 0 Then
                                                    strAry(2) = "---"
                                                End If
                                                ' Example: all three boxes cleared give
                                                ' "---|---|---". Parts past the third, if the split
                                                ' found any, are joined back unchanged.
                                                strLayout = Join(strAry, "|")
                                                .Item(i).Text = strLayout
                                            End If
                                        End If
                                        ' Cleared again so that no later column or row starts from
                                        ' this column's text.
                                        strLayout = Nothing

                                    Case 14
                                        ' Unlike the other checkboxes of this case, a cleared
                                        ' CheckBox0 writes "いいえ", not "---".
                                        If CheckBox0.CheckState <> System.Windows.Forms.CheckState.Indeterminate Then
                                            If CheckBox0.CheckState = System.Windows.Forms.CheckState.Checked Then
                                                If RadioButton1.Checked = True Then
                                                    strLayout = "はい"
                                                Else
                                                    strLayout = "はい(印刷しない)"
                                                End If
                                            Else
                                                strLayout = "いいえ"
                                            End If
                                            .Item(i).Text = strLayout
                                            strLayout = Nothing
                                        End If
                                End Select
                            Next
                        End With
                    Next

                ' Case "2" touches only column 18 of each row.
                Case "2"
                    For i = 0 To listFrm1.Count - 1
                        With listFrm1(i).SubItems
                            Select Case cmbData.Text
                                ' Only these format names are written to column 18. Any other
                                ' text, including STR_COMBOX_TEXT1, leaves the column
                                ' unchanged.
                                Case STR_CAD2000, STR_CAD2004, STR_CAD2007, STR_CAD2010, STR_CAD2013, STR_CAD2016, STR_CAD2019, STR_CADDXF2000, STR_CADDXF2004, STR_CADDXF2007, STR_CADDXF2010, STR_CADDXF2013, STR_CADDXF2016, STR_CADDXF2019
                                    .Item(18).Text = cmbData.Text
                            End Select
                        End With
                    Next

                ' Case "3" rewrites columns 15 and 16 of every row from the slide show settings.
                Case "3"
                    strLayout = Nothing
                    For i = 0 To listFrm1.Count - 1
                        With listFrm1(i).SubItems
                            ' Each column sets strLayout and the shared write after the Select
                            ' stores it, so a kept column is written back with its own text.
                            For j = 15 To 16
                                Select Case j
                                    Case 15
                                        ' The time column is always overwritten and shown in
                                        ' seconds: 2.5 gives "2.5秒".
                                        strLayout = NumUPTime.Value & "秒"
                                    Case 16
                                        ' Select Case True runs the first branch whose Checked is
                                        ' True.
                                        Select Case True
                                            Case rdoZoom1.Checked
                                                strLayout = "保存された状態"
                                            Case rdoZoom2.Checked
                                                strLayout = "図面全体"
                                            Case rdoZoom3.Checked
                                                strLayout = "オブジェクト範囲"
                                            Case Else
                                                ' With no zoom option checked, the row keeps its
                                                ' value.
                                                strLayout = .Item(j).Text
                                        End Select
                                End Select
                                .Item(j).Text = strLayout
                                strLayout = Nothing
                            Next
                        End With
                    Next

                ' Case "4" rewrites columns 19 to 26 of every row from the text replace page.
                Case "4"
                    strString = Nothing
                    For i = 0 To listFrm1.Count - 1
                        With listFrm1(i).SubItems
                            ' Columns map as 19 chkTextREP1, 20 and 21 the first two replace
                            ' fields, 22 chkTextREP2, 23 and 24 the last two, 25 chkBigSmall and
                            ' 26 chkWord. Each branch sets strString and the write after the
                            ' Select stores it; the keep branches write the column's own text
                            ' back.
                            For j = 19 To 26
                                Select Case j
                                    Case 19
                                        Select Case chkTextREP1.CheckState
                                            Case System.Windows.Forms.CheckState.Checked
                                                strString = "有効"
                                            Case System.Windows.Forms.CheckState.Unchecked
                                                strString = "無効"
                                            Case Else
                                                strString = .Item(j).Text
                                        End Select
                                    Case 20
                                        Select Case cmbTextReplace1.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).Text
                                            Case Else
                                                strString = cmbTextReplace1.Text
                                        End Select
                                    Case 21
                                        Select Case cmbTextReplace2.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).Text
                                            Case Else
                                                strString = cmbTextReplace2.Text
                                        End Select
                                    Case 22
                                        Select Case chkTextREP2.CheckState
                                            Case System.Windows.Forms.CheckState.Checked
                                                strString = "有効"
                                            Case System.Windows.Forms.CheckState.Unchecked
                                                strString = "無効"
                                            Case Else
                                                strString = .Item(j).Text
                                        End Select
                                    Case 23
                                        Select Case cmbTextReplace3.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).Text
                                            Case Else
                                                strString = cmbTextReplace3.Text
                                        End Select
                                    Case 24
                                        Select Case cmbTextReplace4.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).Text
                                            Case Else
                                                strString = cmbTextReplace4.Text
                                        End Select
                                    Case 25
                                        Select Case chkBigSmall.CheckState
                                            Case System.Windows.Forms.CheckState.Checked
                                                strString = "区別する"
                                            Case System.Windows.Forms.CheckState.Unchecked
                                                strString = "区別しない"
                                            Case Else
                                                strString = .Item(j).Text
                                        End Select
                                    Case 26
                                        Select Case chkWord.CheckState
                                            Case System.Windows.Forms.CheckState.Checked
                                                strString = "単語単位"
                                            Case System.Windows.Forms.CheckState.Unchecked
                                                strString = "一部のみ"
                                            Case Else
                                                strString = .Item(j).Text
                                        End Select
                                End Select
                                .Item(j).Text = strString
                                strString = Nothing
                            Next
                        End With
                    Next

                    ' The four replace lists are saved here as well as in "0", so applying
                    ' this page alone stores them.
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList1", cmbSave(cmbTextReplace1, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList2", cmbSave(cmbTextReplace2, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList3", cmbSave(cmbTextReplace3, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "ReplaceList4", cmbSave(cmbTextReplace4, STR_CMD_SEPARATOR))


                ' Case "5" rewrites columns 27 to 29: the search text, the replacement, and the
                ' result of applying them to column 0.
                Case "5"
                    With listFrm1
                        strString = Nothing
                        ' Checked is True for an indeterminate box too, so an indeterminate
                        ' chkBigSmallFile selects case-sensitive matching.
                        chkMs = chkBigSmallFile.Checked
                        For j = 0 To .Count - 1
                            ' Column 0 is the text the rename works on; it is only read here,
                            ' never written.
                            strFileName = .Item(j).SubItems(0).Text
                            ' Columns 27 and 28 are written before 29 reads them, so the
                            ' result uses the values just applied.
                            For i = 27 To 29
                                Select Case i
                                    Case 27
                                        ' Column 27 takes cmbFile1 and column 28 takes cmbFile2,
                                        ' unless that field shows STR_COMBOX_TEXT1.
                                        Select Case cmbFile1.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).SubItems(i).Text
                                            Case Else
                                                strString = cmbFile1.Text
                                        End Select
                                    Case 28
                                        Select Case cmbFile2.Text
                                            Case STR_COMBOX_TEXT1
                                                strString = .Item(j).SubItems(i).Text
                                            Case Else
                                                strString = cmbFile2.Text
                                        End Select
                                    Case 29
                                        ' With case matching on, Replace handles every match in
                                        ' one call; an empty search text returns the name
                                        ' unchanged, so it shows as "----".
                                        If chkMs = True Then '大文字小文字を区別する なら・・・
                                            ' Replaces every occurrence (count -1) from the
                                            ' first character, matching case exactly.
                                            strString = Replace(strFileName, .Item(j).SubItems(27).Text, .Item(j).SubItems(28).Text, 1, -1, CompareMethod.Binary)
                                        Else
                                            ' 大文字小文字を区別しない なら・・・
                                            idx4 = 0
                                            strStringDel = strFileName
                                            ' InStr finds an empty search text at every start
                                            ' position, so with an empty search text the name is
                                            ' left as is and shows as "----" below.
                                            If .Item(j).SubItems(27).Text <> "" Then
                                                ' Example with an empty replacement: "aXa" with "x"
                                                ' to "" removes the match at 2 to give "aa", idx4
                                                ' becomes 1, and the search from 2 finds nothing.
                                                Do
                                                    ' The search runs on lower-cased copies, but the
                                                    ' splice below works on strStringDel itself, so
                                                    ' characters outside each match keep their case.
                                                    ' Searching starts after idx4 so inserted text is
                                                    ' not searched again.
                                                    idx5 = InStr(idx4 + 1, LCase(strStringDel), LCase(.Item(j).SubItems(27).Text), CompareMethod.Binary)
                                                    ' Under Option Strict Off a nonzero idx5 counts as
                                                    ' True, so any match position enters the splice.
                                                    If idx5 Then
                                                        ' The splice keeps the text before the match,
                                                        ' inserts the replacement and resumes after the
                                                        ' matched length. Example: "a_B_b" with "b" to "X"
                                                        ' matches at 3 to give "a_X_b" and idx4 = 3; the
                                                        ' search from 4 matches at 5 to give "a_X_X" and
                                                        ' idx4 = 5, which equals the length and ends the
                                                        ' loop.
                                                        strStringDel = Microsoft.VisualBasic.Left(strStringDel, idx5 - 1) & .Item(j).SubItems(28).Text & Mid(strStringDel, idx5 + Len(.Item(j).SubItems(27).Text))
                                                        ' Moves the search start past the inserted text, so
                                                        ' a replacement containing the search text, such as
                                                        ' "a" to "aa", cannot keep matching itself. Example:
                                                        ' "Plan_A.dwg" with "plan" to "Base" gives
                                                        ' "Base_A.dwg", idx4 = 1 + 4 - 1 = 4, and the next
                                                        ' search from 5 finds nothing.
                                                        idx4 = idx5 + Len(.Item(j).SubItems(28).Text) - 1
                                                    End If
                                                Loop Until idx5 = 0 Or idx4 >= Len(strStringDel)
                                            End If
                                            strString = strStringDel
                                        End If

                                        ' A name the rename leaves unchanged shows as "----",
                                        ' four dashes, unlike the "---" used for unset columns
                                        ' elsewhere.
                                        If strString = strFileName Then '変換前と変換後が同じなら・・・
                                            strString = "----"
                                        End If
                                End Select
                                ' Columns 27 and 28 receive their chosen texts and column 29 the
                                ' rename result, then strString is cleared for the next column.
                                .Item(j).SubItems(i).Text = strString
                                strString = Nothing
                            Next
                        Next
                    End With

                    ' The two rename lists are saved here as well as in "0", so applying this
                    ' page alone stores them.
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRenameList1", cmbSave(cmbFile1, STR_CMD_SEPARATOR))
                    SaveSetting((Application.ProductName), "ScriptSetting", "FileRenameList2", cmbSave(cmbFile2, STR_CMD_SEPARATOR))

                ' Case "6" rewrites columns 30 and 31 of every row from the purge page.
                Case "6"
                    With listFrm1
                        For j = 0 To .Count - 1
                            strPurgeJoin = ""
                            If CheckBox20.CheckState = System.Windows.Forms.CheckState.Checked Then
                                ' Checked writes all eight kinds at once. With CheckBox20
                                ' indeterminate, column 30 is left alone.
                                .Item(j).SubItems(30).Text = "ブロック・寸法・画層・線種・印刷・シェイプ・文字・マルチライン"
                            ElseIf CheckBox20.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                ' Eight slots in a fixed order, joined by "・", with "--" for
                                ' each unchecked kind and no separator after the last. With
                                ' only CheckBox21 and CheckBox23 checked this gives
                                ' "ブロック・--・画層・--・--・--・--・--".
                                If CheckBox21.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = "ブロック・"
                                Else
                                    strPurgeJoin = "--・"
                                End If
                                If CheckBox22.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "寸法・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox23.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "画層・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox24.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "線種・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox25.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "印刷・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox26.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "シェイプ・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox27.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "文字・")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--・")
                                End If
                                If CheckBox28.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strPurgeJoin = (strPurgeJoin & "マルチライン")
                                Else
                                    strPurgeJoin = (strPurgeJoin & "--")
                                End If
                                .Item(j).SubItems(30).Text = strPurgeJoin
                            End If

                            ' An indeterminate CheckBox30 leaves column 31 as it is.
                            If CheckBox30.CheckState = System.Windows.Forms.CheckState.Checked Then
                                ' Example: cmbLyDel "Temp" gives "する・Temp".
                                .Item(j).SubItems(31).Text = "する・" & cmbLyDel.Text
                            ElseIf CheckBox30.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                .Item(j).SubItems(31).Text = "しない"
                            End If
                        Next
                    End With

                ' Case "7" rewrites columns 32 to 38 of every row from the text page.
                Case "7"
                    With listFrm1
                        For j = 0 To .Count - 1
                            ' With neither option checked, columns 32 and 38 stay unchanged.
                            If RadioButton23.Checked Then
                                ' A row already of this type keeps its four column 38 parts
                                ' wherever a checkbox is indeterminate. Otherwise column 32 is
                                ' switched and the parts start empty.
                                If .Item(j).SubItems(32).Text = "マルチテキスト" Then
                                    ' Kept parts are reused by position; if the column holds fewer
                                    ' than four, writing a part past the end throws and the Catch
                                    ' ends the pass.
                                    strAry = Split(.Item(j).SubItems(38).Text, "・")
                                Else
                                    .Item(j).SubItems(32).Text = "マルチテキスト"
                                    ReDim strAry(3)
                                End If
                                ' Part 0: RadioButton41 checked gives "最小-" and otherwise "固定-",
                                ' followed by the ComboBox13 text.
                                If CheckBox43.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    If RadioButton41.Checked = True Then
                                        strAry(0) = "最小-"
                                    Else
                                        strAry(0) = "固定-"
                                    End If
                                    ' The prefix chosen by RadioButton41 and the ComboBox13
                                    ' text form a single part.
                                    strAry(0) += ComboBox13.Text
                                ElseIf CheckBox43.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                    strAry(0) = "---"
                                End If

                                ' Parts 1 to 3 take the ComboBox14, ComboBox15 and ComboBox16
                                ' texts, or "---" when their box is cleared.
                                If CheckBox44.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strAry(1) = ComboBox14.Text
                                ElseIf CheckBox44.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                    strAry(1) = "---"
                                End If
                                If CheckBox45.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strAry(2) = ComboBox15.Text
                                ElseIf CheckBox45.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                    strAry(2) = "---"
                                End If
                                If CheckBox46.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    strAry(3) = ComboBox16.Text
                                ElseIf CheckBox46.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                    strAry(3) = "---"
                                End If
                                ' Example: all four boxes cleared give "---・---・---・---". On a row
                                ' switched just now, a part whose box is indeterminate stays
                                ' Nothing and joins as an empty string.
                                .Item(j).SubItems(38).Text = Join(strAry, "・")
                            ElseIf RadioButton24.Checked Then
                                ' A row already of this type keeps its two column 38 parts
                                ' where the field shows STR_COMBOX_TEXT1. Otherwise the type
                                ' is switched and both parts start empty.
                                If .Item(j).SubItems(32).Text = "テキスト" Then
                                    ' A kept row must split into at least two parts when either
                                    ' field is set.
                                    strAry = Split(.Item(j).SubItems(38).Text, "・")
                                Else
                                    .Item(j).SubItems(32).Text = "テキスト"
                                    ReDim strAry(1)
                                End If
                                ' Part 0 takes the ComboBox8 text and part 1 the ComboBox12 text.
                                If ComboBox8.Text <> STR_COMBOX_TEXT1 Then
                                    strAry(0) = ComboBox8.Text
                                End If
                                If ComboBox12.Text <> STR_COMBOX_TEXT1 Then
                                    strAry(1) = ComboBox12.Text
                                End If
                                ' Example: ComboBox8 "A" and ComboBox12 at STR_COMBOX_TEXT1 on a
                                ' row just switched give "A・".
                                .Item(j).SubItems(38).Text = Join(strAry, "・")
                            End If

                            ' An indeterminate CheckBox40 leaves column 33 unchanged; the same
                            ' holds for CheckBox41 and CheckBox42 with columns 36 and 37.
                            If CheckBox40.CheckState = System.Windows.Forms.CheckState.Checked Then
                                .Item(j).SubItems(33).Text = "する"
                            ElseIf CheckBox40.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                .Item(j).SubItems(33).Text = "しない"
                            End If

                            ' Column 34 must already split into at least four parts, and
                            ' column 35 into at least three. Writing a missing part throws,
                            ' and the Catch ends the pass with earlier rows already changed.
                            strAry = Split(.Item(j).SubItems(34).Text, "・")
                            ' Example: "A・B・C・D" with only ComboBox22 set to "X" gives "A・X・C・D".
                            If ComboBox21.Text <> STR_COMBOX_TEXT1 Then
                                strAry(0) = ComboBox21.Text
                            End If
                            If ComboBox22.Text <> STR_COMBOX_TEXT1 Then
                                strAry(1) = ComboBox22.Text
                            End If
                            If ComboBox23.Text <> STR_COMBOX_TEXT1 Then
                                strAry(2) = ComboBox23.Text
                            End If
                            If ComboBox24.Text <> STR_COMBOX_TEXT1 Then
                                strAry(3) = ComboBox24.Text
                            End If
                            .Item(j).SubItems(34).Text = Join(strAry, "・")

                            ' Column 35 works the same way with three parts, from ComboBox9,
                            ' ComboBox10 and ComboBox11.
                            strAry = Split(.Item(j).SubItems(35).Text, "・")
                            If ComboBox9.Text <> STR_COMBOX_TEXT1 Then
                                strAry(0) = ComboBox9.Text
                            End If
                            If ComboBox10.Text <> STR_COMBOX_TEXT1 Then
                                strAry(1) = ComboBox10.Text
                            End If
                            If ComboBox11.Text <> STR_COMBOX_TEXT1 Then
                                strAry(2) = ComboBox11.Text
                            End If
                            .Item(j).SubItems(35).Text = Join(strAry, "・")

                            ' Column 36 takes the ComboBox6 text and column 37 the ComboBox7 text
                            ' when their box is checked.
                            If CheckBox41.CheckState = System.Windows.Forms.CheckState.Checked Then
                                .Item(j).SubItems(36).Text = ComboBox6.Text
                            ElseIf CheckBox41.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                .Item(j).SubItems(36).Text = "---"
                            End If

                            If CheckBox42.CheckState = System.Windows.Forms.CheckState.Checked Then
                                .Item(j).SubItems(37).Text = ComboBox7.Text
                            ElseIf CheckBox42.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                .Item(j).SubItems(37).Text = "---"
                            End If
                        Next
                    End With

            End Select


        Catch ex As Exception
            ' Any failure ends the whole call. Registry keys written before it stay written,
            ' and rows already updated keep their new values.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "エラーの発生場所は" & vbCrLf & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
