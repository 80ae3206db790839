' Validates and maintains the option form's combo boxes. The keyboard handlers lock cmbQuality so
' that it changes only through its dropdown or arrow keys. Validating handlers normalise numeric
' entries and move the confirmed text to the top of the item list, which keeps it as a
' most-recent-first history. The paired Validated handlers then drop empty items and trim each
' list to the count stored under the "CombboxCount" setting. ComboBox1 to ComboBox3 are checked
' against their own items and ComboBox4 against a fixed set, with ErrorProvider1 warnings set
' during Validating and cleared during Validated.
Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marker text compared against combo entries. ComboBox4 always accepts it. When it is
    ''' cmbLayout's text, ComboBox4's allowed set changes. While the WindowLoad setting is "1", it
    ''' also lets ComboBox2 and ComboBox3 skip the list check.
    ''' </summary>
    Private Const STR_COMBOX_TEXT1 As String = "*****"

    Private Sub cmbQuality_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbQuality.KeyDown
        '作図品質を変更不可
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Swallows every character key so that typed text never reaches the box; together with the
    ''' KeyDown filter, the selection changes only through the list.
    ''' </summary>
    Private Sub cmbQuality_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbQuality.KeyPress
        '作図品質を変更不可
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Shows a warning on cmbProfile whenever its text differs from DefaultProFile and clears it on
    ''' a match; it never cancels validation.
    ''' </summary>
    Private Sub ProFileValidat(ByVal DefaultProFile As String)
        Dim sValue As String
        sValue = cmbProfile.Text
        If sValue = DefaultProFile Then
            ErrorProvider1.SetError(cmbProfile, "")
        Else
            ErrorProvider1.SetError(cmbProfile, "この設定でスクリプターから実行する場合、" & vbNewLine & "AutoCADのプロファイルを切り替えてください。")
        End If

    End Sub
    Private Sub ComboBox10_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox10.Validating
        ' An empty box is left alone: it gets no normalisation and no history update.
        If CType(sender, System.Windows.Forms.ComboBox).Text = "" Then
        Else
            Dim a1 As System.Windows.Forms.ComboBox
            Dim kakutei As String
            If Not IsNumeric(CType(sender, System.Windows.Forms.ComboBox).Text) Then
                CType(sender, System.Windows.Forms.ComboBox).Text = sTextDef
            Else
                Try
                    Dim Kakuteisuuti As Double
                    ' Keta keeps the typed width so the formatted value is zero-padded back to it;
                    ' for "0012", the value 12 formats with "0000" back to "0012".
                    Dim Keta As Integer = CType(sender, System.Windows.Forms.ComboBox).Text.Length
                    Kakuteisuuti = CType(sender, System.Windows.Forms.ComboBox).Text
                    ' A minus sign counts in the width but is dropped: "-05" gives 5, width 2
                    ' minus 1, and formats with "0" to "5".
                    If Kakuteisuuti < 0 Then
                        Kakuteisuuti = -Kakuteisuuti
                        Keta = Keta - 1
                    End If
                    CType(sender, System.Windows.Forms.ComboBox).Text = Format(Kakuteisuuti, StrDup(Keta, "0"))
                Catch ex As Exception
                    CType(sender, System.Windows.Forms.ComboBox).Text = sTextDef
                End Try
            End If
            a1 = CType(sender, System.Windows.Forms.ComboBox)
            kakutei = a1.Text
            If kakutei = "" Then
            Else
                ' FindString matches items that start with the text, ignoring case, while
                ' Items.Remove drops only an item equal to it; either way the text ends up
                ' inserted at index 0 and shown.
                If a1.FindString(kakutei) < 0 Then
                    '未記入なら、一番上に追加、選択
                    a1.Items.Insert(0, kakutei)
                    a1.Text = kakutei
                Else
                    '既存記入なら、既存文を消し、一番上に追加、選択
                    a1.Items.Remove(kakutei)
                    a1.Items.Insert(0, kakutei)
                    a1.Text = kakutei
                End If
            End If
        End If
    End Sub
    Private Sub cmbView_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbView.Validating, _
         cmbTextReplace2.Validating, _
         cmbTextReplace1.Validating, _
         cmbTextReplace4.Validating, _
         cmbTextReplace3.Validating, _
         cmbLayout.Validating, _
         cmbFile2.Validating, _
         cmbFile1.Validating, _
         ComboBox6.Validating, _
         ComboBox8.Validating, _
         ComboBox9.Validating, _
         ComboBox11.Validating, _
         ComboBox14.Validating, _
         ComboBox15.Validating, _
         ComboBox22.Validating, _
         ComboBox21.Validating, _
         ComboBox12.Validating, _
         ComboBox13.Validating, _
         ComboBox16.Validating, _
         cmbLyDel.Validating
        Dim a1 As System.Windows.Forms.ComboBox
        Dim kakutei As String
        Dim Kakuteisuuti As Double
        ' Only the listed names are treated as numeric; every other sender goes straight to the
        ' history update with its text unchanged.
        Select Case CType(sender, System.Windows.Forms.ComboBox).Name
            Case "cmbLyDel", _
                 "ComboBox8", "ComboBox12", "ComboBox13", "ComboBox14", _
                 "ComboBox15", "ComboBox16", "ComboBox21", "ComboBox22", _
                 "ComboBox23", "ComboBox24"
                ' An empty text is not numeric, so a numeric box that is left blank gets sTextDef
                ' rather than staying empty.
                If Not IsNumeric(CType(sender, System.Windows.Forms.ComboBox).Text) Then
                    CType(sender, System.Windows.Forms.ComboBox).Text = sTextDef
                Else
                    Try
                        ' Round-tripping the text through Double normalises it, so "007" becomes
                        ' "7" and "1.50" becomes "1.5".
                        Kakuteisuuti = CType(sender, System.Windows.Forms.ComboBox).Text
                        CType(sender, System.Windows.Forms.ComboBox).Text = Kakuteisuuti
                    Catch ex As Exception
                        CType(sender, System.Windows.Forms.ComboBox).Text = sTextDef
                    End Try
                End If
        End Select
        a1 = CType(sender, System.Windows.Forms.ComboBox)
        kakutei = a1.Text
        If kakutei = "" Then
        Else
            ' This is the same most-recent-first update as in ComboBox10, so validating the same
            ' text again leaves one copy of it at index 0.
            If a1.FindString(kakutei) < 0 Then
                '未記入なら、一番上に追加、選択
                a1.Items.Insert(0, kakutei)
                a1.Text = kakutei
            Else
                '既存記入なら、既存文を消し、一番上に追加、選択
                a1.Items.Remove(kakutei)
                a1.Items.Insert(0, kakutei)
                a1.Text = kakutei
            End If
        End If
    End Sub

    ''' <summary>
    ''' cmbFile1, cmbFile2 and cmbTextReplace1 to 4 are also handled by cmbTextReplace1_Validated,
    ''' so for those boxes both trims run on the same event.
    ''' </summary>
    Private Sub cmbView_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbView.Validated, _
         ComboBox6.Validated, _
         ComboBox8.Validated, _
         ComboBox9.Validated, _
         ComboBox10.Validated, _
         ComboBox11.Validated, _
         ComboBox14.Validated, _
         ComboBox15.Validated, _
         ComboBox21.Validated, _
         ComboBox22.Validated, _
         ComboBox12.Validated, _
         ComboBox13.Validated, _
         ComboBox16.Validated, _
         cmbFile1.Validated, _
         cmbFile2.Validated, _
         cmbTextReplace3.Validated, _
         cmbTextReplace4.Validated, _
         cmbTextReplace1.Validated, _
         cmbTextReplace2.Validated, _
         cmbLyDel.Validated
        Dim CmbC As System.Windows.Forms.ComboBox
        Dim I As Integer
        Dim CmbC_Count As Integer
        Try
            ' The list limit comes from the "CombboxCount" setting, defaulting to
            ' INT_LIST_MAX_COUNT; if the stored value cannot convert to Integer, the default is
            ' written back and used.
            CmbC_Count = GetSetting(Application.ProductName, "Application", "CombboxCount", INT_LIST_MAX_COUNT)
        Catch ex As Exception
            SaveSetting(Application.ProductName, "Application", "CombboxCount", INT_LIST_MAX_COUNT)
            CmbC_Count = INT_LIST_MAX_COUNT
        End Try

        CmbC = CType(sender, System.Windows.Forms.ComboBox)

        ' Walks backwards so that each RemoveAt shifts only items already visited.
        For I = CmbC.Items.Count - 1 To 0 Step -1

            If (CType(CmbC.Items(I), String) = "") = True Then
                CmbC.Items.RemoveAt(I)
            End If

        Next

        ' Only the bottom, oldest item is removed per validation, so a list already more than one
        ' item over the limit shrinks by one each time.
        If CmbC.Items.Count > CmbC_Count Then
            CmbC.Items.RemoveAt(CmbC.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Sets a warning on ComboBox1, ComboBox2 or ComboBox3 when its text matches no item. For
    ''' ComboBox1 it also enables cmdPaper only for a name ending in ".pc3", in any letter case. It
    ''' never clears a warning, since ComboBox1_Validated does that, and it always returns False.
    ''' </summary>
    Private Function WarnIfNotInList(ByVal Cmbox As System.Windows.Forms.ComboBox) As Boolean
        Dim bNotInList As Boolean
        Dim Cmx1 As System.Windows.Forms.ComboBox
        bNotInList = False
        Dim dataset As String
        '読込み直後のエラーチェックか否か
        dataset = GetSetting(Application.ProductName, "OptionForm", "WindowLoad", "0")
        ' Right after loading, with WindowLoad set to "1", a STR_COMBOX_TEXT1 entry in any box
        ' except ComboBox1 skips every check.
        If dataset = "1" And _
            Cmbox.Text = STR_COMBOX_TEXT1 And _
            Cmbox.Name <> "ComboBox1" Then
        Else
            Cmx1 = Cmbox
            'デバイスに指定したデータがあるかをチェック
            Dim stradata As String
            ' bNotInList ends True only when the text matches no item. An empty list leaves it False,
            ' so no warning is shown.
            For Each stradata In Cmx1.Items
                If stradata <> Cmx1.Text Then
                    bNotInList = True
                Else
                    bNotInList = False
                    Exit For
                End If
            Next

            Select Case Cmbox.Name
                Case "ComboBox1"
                    If bNotInList = True Then
                        ErrorProvider1.SetError(Cmbox, "現在の設定では存在しない出力デバイスです。" & vbNewLine & STR_ERRMSG_1)
                    End If
                    ' This runs even when the device is in the list, so cmdPaper follows every
                    ' validated ComboBox1 entry; for example, "X.PC3" enables it.
                    If LCase(Microsoft.VisualBasic.Right(Cmbox.Text, 4)) = ".pc3" Then
                        '用紙サイズ変更を有効
                        cmdPaper.Enabled = True
                    Else
                        '用紙サイズ変更を無効
                        cmdPaper.Enabled = False
                    End If

                Case "ComboBox2"
                    If bNotInList = True Then
                        ErrorProvider1.SetError(Cmbox, "現在の設定では存在しない印刷スタイルテーブルです。" & vbNewLine & STR_ERRMSG_1)
                    End If
                Case "ComboBox3"
                    If bNotInList = True Then
                        ErrorProvider1.SetError(Cmbox, "現在の出力デバイスにはない用紙サイズです。" & vbNewLine & STR_ERRMSG_1)
                    End If
            End Select
            Cmx1 = Nothing
        End If
        Return False
    End Function

    Private Sub ComboBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox1.Validating, _
    ComboBox3.Validating, ComboBox2.Validating
        Call WarnIfNotInList(CType(sender, System.Windows.Forms.ComboBox))
    End Sub

    ''' <summary>
    ''' Clears the warning set by WarnIfNotInList when the text matches an item, when the list is
    ''' empty, or when the load-time STR_COMBOX_TEXT1 skip applies; an entry that still has no match
    ''' keeps its warning.
    ''' </summary>
    Private Sub ComboBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.Validated, _
    ComboBox3.Validated, ComboBox2.Validated
        Dim bNotInList As Boolean
        Dim dataset As String
        Dim Cmx1 As System.Windows.Forms.ComboBox
        bNotInList = False
        '読込み直後のエラーチェックか否か
        dataset = GetSetting(Application.ProductName, "OptionForm", "WindowLoad", "0")

        If dataset = "1" And _
            CType(sender, System.Windows.Forms.ComboBox).Text = STR_COMBOX_TEXT1 And _
            CType(sender, System.Windows.Forms.ComboBox).Name <> "ComboBox1" Then
            ErrorProvider1.SetError(sender, "")
        Else
            'デバイスに指定したデータがあるかをチェック
            Dim stradata As String
            Cmx1 = CType(sender, System.Windows.Forms.ComboBox)
            For Each stradata In Cmx1.Items
                If stradata <> Cmx1.Text Then
                    bNotInList = True
                Else
                    bNotInList = False
                    Exit For
                End If
            Next

            If bNotInList = False Then
                ErrorProvider1.SetError(sender, "")
            End If
            Cmx1 = Nothing
        End If
    End Sub

    Private Sub ComboBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox4.Validating
        Dim Daihyou As String
        Dim Daihyou1 As String
        ' The first true case wins. A layout that ChgModelString maps to "Model" allows "図面範囲",
        ' the STR_COMBOX_TEXT1 layout allows both "図面範囲" and "レイアウト", and any other layout allows
        ' only "レイアウト".
        Select Case True
            Case Module1.ChgModelString(cmbLayout.Text) = "Model"
                Daihyou = "図面範囲"
                Daihyou1 = ""
            Case cmbLayout.Text = STR_COMBOX_TEXT1
                Daihyou = "図面範囲"
                Daihyou1 = "レイアウト"
            Case Else
                Daihyou = "レイアウト"
                Daihyou1 = ""
        End Select
        ' When Daihyou1 is "", an empty ComboBox4 also matches and passes. Anything else gets the
        ' warning, and e.Cancel keeps focus on the box; for example, when the layout text does not
        ' map to "Model", "図面範囲" is rejected.
        Select Case Me.ComboBox4.Text
            Case "---", "表示画面", "オブジェクト範囲", Daihyou, Daihyou1, "ビュー", "窓", STR_COMBOX_TEXT1
            Case Else
                ErrorProvider1.SetError(sender, "***** --- 表示画面 オブジェクト範囲 " & Daihyou & Daihyou1 & " ビュー 窓" & vbNewLine & "上記以外は、選択できません。")
                e.Cancel = True
        End Select
    End Sub

    Private Sub ComboBox4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.Validated
        Dim Daihyou As String
        Dim Daihyou1 As String
        ' This must build the same allowed set as ComboBox4_Validating. Validated runs only when
        ' Validating did not cancel, so this clears the warning once an allowed entry is accepted.
        Select Case True
            Case Module1.ChgModelString(cmbLayout.Text) = "Model"
                Daihyou = "図面範囲"
                Daihyou1 = ""
            Case cmbLayout.Text = STR_COMBOX_TEXT1
                Daihyou = "図面範囲"
                Daihyou1 = "レイアウト"
            Case Else
                Daihyou = "レイアウト"
                Daihyou1 = ""
        End Select

        Select Case CType(sender, System.Windows.Forms.ComboBox).Text
            Case "---", "表示画面", "オブジェクト範囲", Daihyou, Daihyou1, "ビュー", "窓", STR_COMBOX_TEXT1
                ErrorProvider1.SetError(sender, "")
        End Select
    End Sub

    ''' <summary>
    ''' Trims the file, text-replace and layout histories like cmbView_Validated. For cmbLayout,
    ''' however, the trim never removes a last item that ChgModelString maps to "Model".
    ''' </summary>
    Private Sub cmbTextReplace1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTextReplace2.Validated, _
                                                                                            cmbTextReplace1.Validated, _
                                                                                            cmbTextReplace4.Validated, _
                                                                                            cmbTextReplace3.Validated, _
                                                                                            cmbLayout.Validated, _
                                                                                            cmbFile2.Validated, _
                                                                                            cmbFile1.Validated
        'コンボックスの保存後処理
        Dim CmbC As System.Windows.Forms.ComboBox
        Dim I As Integer
        Dim CmbC_Count As Integer
        Try
            CmbC_Count = GetSetting(Application.ProductName, "Application", "CombboxCount", INT_LIST_MAX_COUNT)
        Catch ex As Exception
            SaveSetting(Application.ProductName, "Application", "CombboxCount", INT_LIST_MAX_COUNT)
            CmbC_Count = INT_LIST_MAX_COUNT
        End Try

        CmbC = CType(sender, System.Windows.Forms.ComboBox)

        For I = CmbC.Items.Count - 1 To 0 Step -1

            If (CType(CmbC.Items(I), String) = "") = True Then
                CmbC.Items.RemoveAt(I)
            End If

        Next

        If CmbC.Items.Count > CmbC_Count Then
            ' For example, with a limit of 10 and 11 items whose last maps to "Model", index 9 is
            ' removed and the Model entry stays at the bottom.
            If CmbC.Name = "cmbLayout" AndAlso Module1.ChgModelString(CType(CmbC.Items(CmbC.Items.Count - 1), String)) <> "Model" Then
                '先頭のモデルは必ず残す
                CmbC.Items.RemoveAt(CmbC.Items.Count - 1)
            ElseIf CmbC.Name = "cmbLayout" AndAlso Module1.ChgModelString(CType(CmbC.Items(CmbC.Items.Count - 1), String)) = "Model" Then
                '最後のレイアウト名が"Model"の場合、その上の項目を削除する
                CmbC.Items.RemoveAt(CmbC.Items.Count - 2)
            ElseIf CmbC.Name <> "cmbLayout" Then
                CmbC.Items.RemoveAt(CmbC.Items.Count - 1)
            End If
        End If
    End Sub

End Class
