' Fills the option form's controls from one of two sources, chosen by sWindow. With "0", each
' control is read with GetSetting under the application's product name, mostly from the
' "ScriptSetting" section. The fallback is either a fixed default or the control's current value.
' With "1", six subitem columns of the rows in Module1.listFrm1 are merged: a column whose rows
' all agree gives that shared text, and a column with any difference gives "***". The merged text
' then sets each checkbox to unchecked, checked or indeterminate, and picks the matching radio
' buttons. LT_Version is read only by the shadow column in mode "1", and any other sWindow value
' changes nothing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class OptionForm
	Inherits System.Windows.Forms.Form
	'設定ファイル項目
	Private Sub GetCheckBox(Optional ByVal sWindow As String = "0", Optional ByVal LT_Version As Integer = -1)
		' Shared counter for the row-pair loop and then for the slot loop in mode "1"; both loops
		' use it as an index, so its value only matters inside each loop.
		Dim LoopCnt As Integer
		' Merged result per slot. Slots 0 to 5 map to subitems 5, 6, 7, 12, 13 and 14 of each row,
		' and "***" in a slot means the rows disagree.
		Dim buf() As String
		' Value of the earlier row of the pair being compared, per slot.
		Dim buf0() As String
		' Value of the later row of the pair being compared, per slot. It becomes the next pass's
		' earlier value, so each row is read only once.
		Dim buf2() As String
        ' Only "0" (the default) and "1" are handled; any other value leaves every control
        ' untouched.
        Select Case sWindow
            ' GetSetting returns text, so every CBool, CInt, CDec and CType below depends on the
            ' stored text being convertible; for example, CBool on a word other than True/False or
            ' a number throws InvalidCastException.
            Case "0"
                '初期設定ファイル
                '2008.06.09
                CheckBox0.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "FileSave", "0"), CheckState)
                '図面寸法
                CheckBox1.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "Millimeter", "True"))
                '入力寸法表示スタイル
                CheckBox2.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "HighWide", "True"))
                '寸法行数上下拡張
                CheckBox3.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "UpDown", "True"))
                '罫線指定表示
                CheckBox4.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "LineBorder", "True"))
                '図形影の指定
                CheckBox5.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "LineShadow", "True"))
                'テキスト文字指定
                CheckBox7.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "Measure", "True"))
                'テキスト文字間隔指定
                CheckBox8.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "Offset", "True"))
                '終了メッセージを表示しない
                chkQuit.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "LTQuit", "True"))

                'スクリプト設定フォームのコンボボックス
                cmbScrSetting.SelectedIndex = CInt(GetSetting(Application.ProductName, "OptionForm", "SelectScript", "1")) - 1

                '読み取り専用で開くを表示する
                chkReadOnly.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True"))

                '2018.11.17
                '読み込み時プロキシー通知
                chkPROXYNOTICE.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "ProxynoticeEnb", "0"), CheckState)

                '2019.08.01
                'ISAVEBAK
                chkISAVEBAK.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "IsaveBakEnb", "0"), CheckState)

                '2019.11.01
                '印刷時刻
                chkPrintStamp.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "PrintStampENB", "0"), CheckState)

                'スライドショウの間隔
                NumUPTime.Value = CDec(GetSetting(Application.ProductName, "ScriptSetting", "SlideShowTime", CStr(30))) / 10
                'スライドショウの拡大率
                Select Case GetSetting(Application.ProductName, "ScriptSetting", "SlideShowZoom", CStr(1))
                    ' A stored zoom outside "1" to "3" matches no case and leaves all three zoom
                    ' buttons as they were. The interval read just above is stored at ten times
                    ' the shown value, so a stored 30 displays as 3.
                    Case "1"
                        rdoZoom1.Checked = True
                    Case "2"
                        rdoZoom2.Checked = True
                    Case "3"
                        rdoZoom3.Checked = True
                End Select

                'メニューのウィンドウを識別
                cmbGet(cmbView, GetSetting(Application.ProductName, "ScriptSetting", "WindowNameList", ""), STR_CMD_SEPARATOR) 'シート名識別
                'テキスト置換1
                cmbGet(cmbTextReplace1, GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList1", ""), STR_CMD_SEPARATOR)
                'テキスト置換2
                cmbGet(cmbTextReplace2, GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList2", ""), STR_CMD_SEPARATOR)
                'テキスト置換3
                cmbGet(cmbTextReplace3, GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList3", ""), STR_CMD_SEPARATOR)
                'テキスト置換4
                cmbGet(cmbTextReplace4, GetSetting(Application.ProductName, "ScriptSetting", "ReplaceList4", ""), STR_CMD_SEPARATOR)
                'ファイル制御1
                cmbGet(cmbFile1, GetSetting(Application.ProductName, "ScriptSetting", "FileRenameList1", ""), STR_CMD_SEPARATOR)
                'ファイル制御2
                cmbGet(cmbFile2, GetSetting(Application.ProductName, "ScriptSetting", "FileRenameList2", ""), STR_CMD_SEPARATOR)

                'テキスト置換1
                cmbTextReplace1.Text = GetSetting(Application.ProductName, "ScriptSetting", "TextReplace1", "")
                'テキスト置換2
                cmbTextReplace2.Text = GetSetting(Application.ProductName, "ScriptSetting", "TextReplace2", "")
                'テキスト置換3
                cmbTextReplace3.Text = GetSetting(Application.ProductName, "ScriptSetting", "TextReplace3", "")
                'テキスト置換4
                cmbTextReplace4.Text = GetSetting(Application.ProductName, "ScriptSetting", "TextReplace4", "")
                'ファイル制御1
                cmbFile1.Text = GetSetting(Application.ProductName, "ScriptSetting", "FileRename1", "")
                'ファイル制御2
                cmbFile2.Text = GetSetting(Application.ProductName, "ScriptSetting", "FileRename2", "")

                ' Unlike most keys in this section, the whole-word and case options default to
                ' False when nothing has been stored.
                chkWord.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "chkWord", "False"))
                '大文字小文字
                chkBigSmall.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "chkBigSmall", "False"))

                'チェックボックス（テキスト置換１）
                chkTextREP1.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "chkTextREP1", "True"))
                'チェックボックス（テキスト置換２）
                chkTextREP2.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "chkTextREP2", "False"))

                'チェックボックス（ファイル制御１）
                chkBigSmallFile.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "chkBigSmallFile", "True"))

                'プロット数
                CheckBox20.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox20", "True"))

                '拡張子を分離保存 2008.12.02
                CheckBox21.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox21", "False"))
                'バックアップ 2011.06.02
                CheckBox22.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox22", "False"))
                '自動保存 2011.06.02
                CheckBox23.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox23", "False"))
                'ダイアログ 2011.06.02
                CheckBox24.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox24", "False"))
                '自動保存前確認 2018.09.21
                CheckBox25.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox25", "False"))
                '名前を付けて保存ダイアログ記録
                CheckBox26.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox26", "False"))
                'レイヤ登録記録なしのものを削除
                CheckBox27.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox27", "False"))
                '線種ファイル設定
                CheckBox28.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox28", "False"))
                'ハッチファイル設定 2014.01.06
                CheckBox30.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox30", "False"))
                'レイヤ削除
                cmbLyDel.Text = GetSetting(Application.ProductName, "ScriptSetting", "cmbLyDel", "3")
                ' For this combo the text is set before cmbGet is given the stored list, the
                ' reverse of the replacement and file combos above. Both keys default to "3".
                cmbGet(cmbLyDel, GetSetting(Application.ProductName, "ScriptSetting", "cmbLyDelList", "3"), STR_CMD_SEPARATOR)


                ' The fallback is the control's own state as "True" or "False", so a missing key
                ' leaves the control exactly as the designer or an earlier call set it; CBool
                ' turns that text back into the same Boolean.
                CheckBox40.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox40", CheckBox40.Checked.ToString))
                CheckBox41.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox41", CheckBox41.Checked.ToString))
                CheckBox42.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox42", CheckBox42.Checked.ToString))
                CheckBox43.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox43", CheckBox43.Checked.ToString))
                CheckBox44.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox44", CheckBox44.Checked.ToString))
                CheckBox45.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox45", CheckBox45.Checked.ToString))
                CheckBox46.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "CheckBox46", CheckBox46.Checked.ToString))
                ' Radio buttons are restored one by one from separate keys. When AutoCheck is on,
                ' checking one clears its siblings in the same container, so if two stored keys in
                ' a group are both True, the later line wins.
                RadioButton23.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "RadioButton23", RadioButton23.Checked.ToString))
                RadioButton24.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "RadioButton24", RadioButton24.Checked.ToString))
                RadioButton41.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "RadioButton41", RadioButton41.Checked.ToString))
                RadioButton42.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "RadioButton42", RadioButton42.Checked.ToString))

                ' Combo texts fall back to their current text, so a missing key keeps what is
                ' shown. ComboBox7 gets only its text back here; no stored list is read for it
                ' below.
                ComboBox6.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox6", ComboBox6.Text)
                ComboBox7.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox7", ComboBox7.Text)

                ' The texts of the print-setup combos are restored before their lists are handed
                ' to cmbGet further down.
                ComboBox8.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox8", ComboBox8.Text)
                ComboBox9.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox9", ComboBox9.Text)
                ComboBox10.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox10", ComboBox10.Text)
                ComboBox11.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox11", ComboBox11.Text)
                ComboBox12.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox12", ComboBox12.Text)
                ComboBox13.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox13", ComboBox13.Text)
                ComboBox16.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox16", ComboBox16.Text)

                ' Second group of combos, handled the same way: text first, stored list later.
                ComboBox21.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox21", ComboBox21.Text)
                ComboBox22.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox22", ComboBox22.Text)
                ComboBox23.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox23", ComboBox23.Text)
                ComboBox24.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox24", ComboBox24.Text)
                ComboBox14.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox14", ComboBox14.Text)
                ComboBox15.Text = GetSetting(Application.ProductName, "ScriptSetting", "ComboBox15", ComboBox15.Text)

                ' Each stored list string is passed to cmbGet with STR_CMD_SEPARATOR. The default
                ' list strings differ per combo, for example "Standard" for ComboBox6 and "001"
                ' for ComboBox10.
                cmbGet(ComboBox6, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox6List", "Standard"), STR_CMD_SEPARATOR) '用紙サイズ
                cmbGet(ComboBox8, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox8List", "2.5"), STR_CMD_SEPARATOR)
                cmbGet(ComboBox9, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox9List", ""), STR_CMD_SEPARATOR) 'プロッタ設定
                cmbGet(ComboBox10, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox10List", "001"), STR_CMD_SEPARATOR) 'プロットスタイルテーブル
                cmbGet(ComboBox11, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox11List", ""), STR_CMD_SEPARATOR) 'プロッタの向き
                cmbGet(ComboBox12, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox12List", "0"), STR_CMD_SEPARATOR) 'オフセット用紙の原点
                cmbGet(ComboBox13, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox13List", "1"), STR_CMD_SEPARATOR) 'プロットスケール
                cmbGet(ComboBox16, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox16List", "0"), STR_CMD_SEPARATOR) 'レイアウトペーパー(1:1)

                ' Lists for the second group, again with per-combo defaults such as "100" for
                ' ComboBox23.
                cmbGet(ComboBox21, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox21List", "0"), STR_CMD_SEPARATOR) '用紙サイズ
                cmbGet(ComboBox22, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox22List", "0"), STR_CMD_SEPARATOR) 'プロット方向
                cmbGet(ComboBox23, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox23List", "100"), STR_CMD_SEPARATOR) 'プロット倍率
                cmbGet(ComboBox24, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox24List", "0"), STR_CMD_SEPARATOR) 'オフセット
                cmbGet(ComboBox14, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox14List", "2.5"), STR_CMD_SEPARATOR) 'ストローク
                cmbGet(ComboBox15, GetSetting(Application.ProductName, "ScriptSetting", "ComboBox15List", "0"), STR_CMD_SEPARATOR) 'テキストスタイル

                '自動保存印刷へ保存
                RadioButton1.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "FileSavePrint", "True"))
                ' The partner button is set explicitly as the inverse, because setting
                ' RadioButton1.Checked to False does not by itself check RadioButton2. The pair
                ' therefore always ends with exactly one checked, and the same pattern follows for
                ' the next three pairs.
                RadioButton2.Checked = Not RadioButton1.Checked
                'mm
                RadioButton3.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "MillimeterMM", "True"))
                RadioButton4.Checked = Not RadioButton3.Checked 'インチ
                '入力寸法表示スタイル 高/幅
                RadioButton5.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "HighWideHight", "True"))
                RadioButton6.Checked = Not RadioButton5.Checked '横
                '罫線指定不使用指定表示
                RadioButton7.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "LineBorderYes", "True"))
                RadioButton8.Checked = Not RadioButton7.Checked '不使用
                ' This pair defaults to False, unlike the pairs above, so with no stored key
                ' RadioButton10 is the one checked.
                RadioButton9.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "UpDownYes", "False"))
                RadioButton10.Checked = Not RadioButton9.Checked
                ' Stored codes map to buttons: "1" gives RadioButton11 and "-1" (also the default)
                ' gives RadioButton12. "-2" and "-3" depend on CheckBox5's caption, and the case
                ' for any other text follows below.
                Select Case GetSetting(Application.ProductName, "ScriptSetting", "LineShadowYes", "-1")
                    Case "1" 'はい
                        RadioButton11.Checked = True
                    Case "-1" 'いいえ
                        RadioButton12.Checked = True
                    ' "-2" selects RadioButton13 only when CheckBox5 shows the shading caption;
                    ' with any other caption it falls back to RadioButton11.
                    Case "-2"
                        If CheckBox5.Text = "シェーディング印刷(&J)" Then
                            RadioButton13.Checked = True 'ワイヤフレーム
                        Else
                            RadioButton11.Checked = True 'はい
                        End If
                    ' "-3" selects RadioButton14 only when the caption matches and RadioButton14
                    ' is visible; And evaluates both tests, and if either fails RadioButton11 is
                    ' used.
                    Case "-3" 'それ以外レンダリングの場合
                        If CheckBox5.Text = "シェーディング印刷(&J)" And RadioButton14.Visible = True Then
                            RadioButton14.Checked = True
                        Else
                            RadioButton11.Checked = True
                        End If
                    ' Any unrecognised code, including non-numeric text, is treated like "-1" and
                    ' checks RadioButton12.
                    Case Else
                        RadioButton12.Checked = True
                End Select

                'レンダリング方式
                cmbQuality.Text = GetSetting(Application.ProductName, "ScriptSetting", "LineShadowQuality", "標準")

                '隠線処理を行う 0:チェックなし 1:チェックあり 2:混在
                CheckBox11.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "PlotHidden", "1"), CheckState)
                '   True：隠線処理をする False：隠線処理をしない 
                RadioButton19.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "PlotHiddenYes", "0"))

                'PlotViewportsFirstON/OFF 0:チェックなし 1:チェックあり 2:混在
                CheckBox10.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "DrawViewportsFirst", "1"), CheckState)
                '   True：ビューポートオブジェクトを最後に印刷 False：表示された順序で印刷
                RadioButton17.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "DrawViewportsFirstYes", "0"))

                'ScaleLineweightsON/OFF 0:チェックなし 1:チェックあり 2:混在
                CheckBox9.CheckState = CType(GetSetting(Application.ProductName, "ScriptSetting", "ScaleLineweights", "1"), CheckState)
                '   True：尺度に合わせた線幅 False：線幅は指定どおりとする
                RadioButton15.Checked = CBool(GetSetting(Application.ProductName, "ScriptSetting", "ScaleLineweightsYes", "0"))

            ' Merge mode: the settings shown come from the rows in Module1.listFrm1 rather than
            ' from stored settings. Controls that no slot touches keep whatever state they had
            ' before this call.
            Case "1"
                ' Each array gets six elements, indices 0 to 5, one per merged column.
                ReDim buf(5)
                ReDim buf0(5)
                ReDim buf2(5)
                ' Items are read as .Item(i).SubItems(n).Text, so every row must have at least 15
                ' subitems, because index 14 is the highest read.
                With Module1.listFrm1
                    ' A single row needs no comparison: its six column texts are copied into the
                    ' slots as they are.
                    If .Count = 1 Then
                        buf(0) = .Item(0).SubItems(5).Text
                        buf(1) = .Item(0).SubItems(6).Text
                        buf(2) = .Item(0).SubItems(7).Text
                        buf(3) = .Item(0).SubItems(12).Text
                        buf(4) = .Item(0).SubItems(13).Text
                        buf(5) = .Item(0).SubItems(14).Text
                    Else
                        ' Walks adjacent row pairs (0,1), (1,2) and so on up to the last pair.
                        ' With zero rows the range is 0 to -2, the loop body never runs, and every
                        ' slot stays Nothing. Example with slot 0 values "A","A","B": pass 0
                        ' compares A with A, so buf(0) becomes "A"; pass 1 compares A with B, so
                        ' buf(0) becomes "***".
                        For LoopCnt = 0 To .Count - 2
                            '****************
                            If buf(0) <> "***" Then
                                ' The first pass reads both rows of the pair. Later passes move
                                ' the previous later value into buf0 and read only the new row,
                                ' which keeps the chain unbroken.
                                If LoopCnt = 0 Then
                                    buf0(0) = .Item(LoopCnt).SubItems(5).Text
                                    buf2(0) = .Item(LoopCnt + 1).SubItems(5).Text
                                Else
                                    buf0(0) = buf2(0)
                                    buf2(0) = .Item(LoopCnt + 1).SubItems(5).Text
                                End If
                                ' Comparing only neighbours is enough: if any two rows differ,
                                ' some adjacent pair differs. Once a slot becomes "***", the guard
                                ' above stops it from being changed again.
                                If buf0(0) <> buf2(0) Then
                                    buf(0) = "***"
                                Else
                                    buf(0) = buf0(0)
                                End If
                            End If
                            '****************
                            If buf(1) <> "***" Then
                                ' Same chaining for subitem 6 into slot 1.
                                If LoopCnt = 0 Then
                                    buf0(1) = .Item(LoopCnt).SubItems(6).Text
                                    buf2(1) = .Item(LoopCnt + 1).SubItems(6).Text
                                Else
                                    buf0(1) = buf2(1)
                                    buf2(1) = .Item(LoopCnt + 1).SubItems(6).Text
                                End If
                                If buf0(1) <> buf2(1) Then
                                    buf(1) = "***"
                                Else
                                    buf(1) = buf0(1)
                                End If
                            End If
                            '****************
                            If buf(2) <> "***" Then
                                ' Same chaining for subitem 7 into slot 2.
                                If LoopCnt = 0 Then
                                    buf0(2) = .Item(LoopCnt).SubItems(7).Text
                                    buf2(2) = .Item(LoopCnt + 1).SubItems(7).Text
                                Else
                                    buf0(2) = buf2(2)
                                    buf2(2) = .Item(LoopCnt + 1).SubItems(7).Text
                                End If
                                If buf0(2) <> buf2(2) Then
                                    buf(2) = "***"
                                Else
                                    buf(2) = buf0(2)
                                End If
                                '****************
                            End If
                            '****************
                            If buf(3) <> "***" Then
                                ' Same chaining for subitem 12 into slot 3.
                                If LoopCnt = 0 Then
                                    buf0(3) = .Item(LoopCnt).SubItems(12).Text
                                    buf2(3) = .Item(LoopCnt + 1).SubItems(12).Text
                                Else
                                    buf0(3) = buf2(3)
                                    buf2(3) = .Item(LoopCnt + 1).SubItems(12).Text
                                End If
                                If buf0(3) <> buf2(3) Then
                                    buf(3) = "***"
                                Else
                                    buf(3) = buf0(3)
                                End If
                            End If
                            '****************
                            If buf(4) <> "***" Then
                                ' Same chaining for subitem 13 into slot 4.
                                If LoopCnt = 0 Then
                                    buf0(4) = .Item(LoopCnt).SubItems(13).Text
                                    buf2(4) = .Item(LoopCnt + 1).SubItems(13).Text
                                Else
                                    buf0(4) = buf2(4)
                                    buf2(4) = .Item(LoopCnt + 1).SubItems(13).Text
                                End If
                                If buf0(4) <> buf2(4) Then
                                    buf(4) = "***"
                                Else
                                    buf(4) = buf0(4)
                                End If
                            End If
                            '****************
                            '****************
                            If buf(5) <> "***" Then
                                ' Same chaining for subitem 14 into slot 5.
                                If LoopCnt = 0 Then
                                    buf0(5) = .Item(LoopCnt).SubItems(14).Text
                                    buf2(5) = .Item(LoopCnt + 1).SubItems(14).Text
                                Else
                                    buf0(5) = buf2(5)
                                    buf2(5) = .Item(LoopCnt + 1).SubItems(14).Text
                                End If
                                If buf0(5) <> buf2(5) Then
                                    buf(5) = "***"
                                Else
                                    buf(5) = buf0(5)
                                End If
                                '****************
                            End If
                        Next LoopCnt
                    End If
                End With
                ' Applies the merged slots in order 0 to 5. A later slot can therefore change
                ' controls after an earlier one, as slot 5 does with RadioButton2.
                For LoopCnt = 0 To UBound(buf)
                    Select Case LoopCnt
                        Case 0
                            ' Within each slot, "---" means unset and unchecks the box, and "***"
                            ' means the rows differ.
                            If buf(0) = "---" Then
                                CheckBox1.CheckState = System.Windows.Forms.CheckState.Unchecked
                            ElseIf buf(0) = "***" Then
                                ' ThreeState is turned on so the box shows the mixed state and the
                                ' user's clicks can cycle back to it.
                                CheckBox1.ThreeState = True
                                CheckBox1.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                ' Any other text counts as set. Only "インチ" selects the inch
                                ' button; otherwise the unit buttons keep their state from before
                                ' the call.
                                CheckBox1.Checked = True
                                '2007.06.01
                                'mm
                                If buf(0) = "インチ" Then RadioButton4.Checked = True
                            End If
                        Case 1
                            If buf(1) = "---" Then
                                CheckBox2.CheckState = System.Windows.Forms.CheckState.Unchecked
                            ElseIf buf(1) = "***" Then
                                CheckBox2.ThreeState = True
                                CheckBox2.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                ' Only the text "横" moves the style pair to RadioButton6; any
                                ' other text leaves the pair as it was.
                                CheckBox2.Checked = True
                                '2007.06.01
                                '入力寸法表示スタイル 高/幅
                                If buf(LoopCnt) = "横" Then RadioButton6.Checked = True
                            End If
                        Case 2
                            If buf(2) = "---" Then
                                CheckBox3.CheckState = System.Windows.Forms.CheckState.Unchecked
                            ElseIf buf(2) = "***" Then
                                CheckBox3.ThreeState = True
                                CheckBox3.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                ' Only "いいえ" selects RadioButton10; any other text leaves the pair
                                ' unchanged.
                                CheckBox3.Checked = True
                                '2007.06.01
                                '寸法行数上下拡張
                                If buf(LoopCnt) = "いいえ" Then RadioButton10.Checked = True
                            End If
                        Case 3
                            If buf(3) = "---" Then
                                CheckBox4.CheckState = System.Windows.Forms.CheckState.Unchecked
                            ElseIf buf(3) = "***" Then
                                CheckBox4.ThreeState = True
                                CheckBox4.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                ' Only "不使用" selects RadioButton8; any other text leaves the pair
                                ' unchanged.
                                CheckBox4.Checked = True
                                '2007.06.01
                                '罫線取付
                                If buf(LoopCnt) = "不使用" Then RadioButton8.Checked = True
                            End If
                        Case 4
                            ' Text containing "|" is split into three fields, and lng4(1) and
                            ' lng4(2) are read without a length check, so such text must hold at
                            ' least two bars. Example: "隠線処理する|---|最後に印刷しない" checks RadioButton19,
                            ' unchecks CheckBox9 and checks RadioButton18. CheckBox5 is not
                            ' touched on this path.
                            If buf(4).IndexOf("|") >= 0 Then
                                Dim lng4 As String()
                                lng4 = Split(buf(4), "|")
                                ' A "---" field only unchecks the matching checkbox; its radio
                                ' pair keeps its prior state.
                                If lng4(0) = "---" Then
                                    CheckBox11.Checked = False
                                ElseIf lng4(0) = "隠線処理する" Then
                                    RadioButton19.Checked = True
                                    RadioButton20.Checked = False
                                Else
                                    RadioButton20.Checked = True
                                    RadioButton19.Checked = False
                                End If

                                If lng4(1) = "---" Then
                                    CheckBox9.Checked = False
                                ElseIf lng4(1) = "尺度変更する" Then
                                    RadioButton15.Checked = True
                                    RadioButton16.Checked = False
                                Else
                                    RadioButton16.Checked = True
                                    RadioButton15.Checked = False
                                End If

                                If lng4(2) = "---" Then
                                    CheckBox10.Checked = False
                                ElseIf lng4(2) = "最後に印刷しない" Then
                                    RadioButton18.Checked = True
                                    RadioButton17.Checked = False
                                Else
                                    RadioButton17.Checked = True
                                    RadioButton18.Checked = False
                                End If
                            ElseIf buf(4) = "---" Then
                                CheckBox5.Checked = False
                            ElseIf buf(4) = "***" Then
                                CheckBox5.ThreeState = True
                                CheckBox5.CheckState = System.Windows.Forms.CheckState.Indeterminate
                                CheckBox11.ThreeState = True
                                CheckBox11.CheckState = System.Windows.Forms.CheckState.Indeterminate
                                CheckBox9.ThreeState = True
                                CheckBox9.CheckState = System.Windows.Forms.CheckState.Indeterminate
                                CheckBox10.ThreeState = True
                                CheckBox10.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                ' The If tests below are independent. Each matches its own text,
                                ' so at most one of them applies for a given value, and text
                                ' matching none leaves the radio buttons unchanged.
                                CheckBox5.Checked = True
                                '2007.06.01
                                If buf(LoopCnt) = "はい" Or buf(LoopCnt) = "隠線処理" Then RadioButton11.Checked = True 'ラジオボタン設定
                                If buf(LoopCnt) = "いいえ" Or buf(LoopCnt) = "表示どおり" Then RadioButton12.Checked = True 'ラジオボタン設定
                                If buf(LoopCnt) = "ワイヤフレーム" Then
                                    ' With LT_Version 0, 1 or 2 the wireframe text maps to
                                    ' RadioButton11. Any other value, including the default -1,
                                    ' selects RadioButton13.
                                    Select Case LT_Version
                                        Case 0, 1, 2
                                            RadioButton11.Checked = True 'はい選択
                                        Case Else
                                            RadioButton13.Checked = True 'ワイヤフレーム選択
                                    End Select
                                End If
                                ' Matched as a substring. Any LT_Version below 11, including the
                                ' default -1, falls back to the wireframe button. Otherwise the
                                ' quality name is taken from the eighth character on, skipping the
                                ' six-character word and one following character; if the text is
                                ' shorter, Mid returns an empty string.
                                If buf(LoopCnt).IndexOf("レンダリング") >= 0 Then
                                    Select Case LT_Version
                                        Case Is < 11
                                            RadioButton13.Checked = True 'ワイヤフレーム選択
                                        Case Else
                                            RadioButton14.Checked = True 'レンダリング選択
                                            cmbQuality.Text = VB.Mid(buf(LoopCnt), 8)
                                    End Select
                                End If
                            End If
                        ' Slot 5 drives the initial-file checkbox. Among non-marker texts, only
                        ' the three listed values change anything, because the Select has no Case
                        ' Else.
                        Case 5
                            '初期設定ファイル 2007.06.01
                            If buf(5) = "---" Then
                                CheckBox0.CheckState = System.Windows.Forms.CheckState.Unchecked
                            ElseIf buf(5) = "***" Then
                                CheckBox0.ThreeState = True
                                CheckBox0.CheckState = System.Windows.Forms.CheckState.Indeterminate
                            Else
                                Select Case buf(5)
                                    Case "いいえ"
                                        CheckBox0.Checked = False
                                    Case "はい"
                                        CheckBox0.Checked = True
                                    ' This value also checks RadioButton2. When AutoCheck is on
                                    ' and RadioButton1 shares its container, that clears
                                    ' RadioButton1.
                                    Case "はい(印刷しない)"
                                        CheckBox0.Checked = True
                                        RadioButton2.Checked = True
                                End Select
                            End If


                    End Select
                Next LoopCnt
        End Select

    End Sub
End Class
