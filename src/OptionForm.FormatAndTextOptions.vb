' Validates and links the controls of the options form. cmbDataValdat checks the chosen output
' format against an AutoCAD version value that GetSetting reads from the registry. The measure,
' view and offset text boxes fall back to the text they had on entry: the Enter handlers save it
' in the shared field sTextDef, and txtView1_Validating puts it back, which depends on Enter
' running before Validating for the same box. Check boxes and radio buttons switch the Enabled
' state of the controls that depend on them. RadioButton24 rebuilds ComboBox7's list, and the
' ComboBox7 text, CheckBox42 and RadioButton23 together decide whether Label46, ComboBox23 and
' ComboBox24 are enabled.
Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region


    ''' <summary>
    ''' Returns True when cmbData.Text is allowed for the stored "Select ACLT" value. Otherwise it
    ''' sets an ErrorProvider message on cmbData and returns False. Each higher case group allows
    ''' the formats of the group before it plus one more AutoCAD/DXF pair of the same year. Example:
    ''' a stored 4 with WindowLoad "0" and text STR_CAD2007 goes to Case 3, 4, 5, which does not
    ''' list 2007, so the message is set and the result is False.
    ''' </summary>
    Private Function cmbDataValdat() As Boolean
        Dim bReturn As Boolean
        ' The default is "0". In every listed case, a value other than "0" or "2" fails both the
        ' If and the ElseIf, so any format is rejected.
        Dim sWindowLoad As String = GetSetting(Application.ProductName, "OptionForm", "WindowLoad", "0")
        ' 他のソフトでも使っている設定情報
        Select Case CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1"))
            ' -1 is the default passed to GetSetting, so when nothing is stored the format is
            ' accepted without a check.
            Case -1
                bReturn = True
            Case 0, 1, 2
                ' The ElseIf branch differs from the If only in also accepting STR_COMBOX_TEXT1,
                ' and only when WindowLoad is "2". Every group below follows the same pattern.
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CADDXF2000) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは、< AutoCAD 2000 > または、< DXF 2000 >" & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            Case 3, 4, 5, 21, 22, 23
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは、< AutoCAD 2000 > 、< AutoCAD 2004 > 、< DXF 2000 > 、< DXF 2004 >" & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            Case 6, 7, 8, 24, 25, 26
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは" & vbCrLf & " < AutoCAD 2000 > 、< AutoCAD 2004 > 、< AutoCAD 2007 > " & vbCrLf & " < DXF 2000 > 、< DXF 2004 > 、< DXF 2007 > " & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            Case 9, 10, 11, 27, 28, 29
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは" & vbCrLf & " < AutoCAD 2000 > 、< AutoCAD 2004 > 、< AutoCAD 2007 > 、< AutoCAD 2010 > " & vbCrLf & " < DXF 2000 > 、< DXF 2004 > 、< DXF 2007 > 、< DXF 2010 > " & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            Case 12, 13, 14, 30, 31, 32
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CAD2013 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010 Or cmbData.Text = STR_CADDXF2013) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CAD2013 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010 Or cmbData.Text = STR_CADDXF2013 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは" & vbCrLf & " < AutoCAD 2000 > 、< AutoCAD 2004 > 、< AutoCAD 2007 > 、< AutoCAD 2010 > 、< AutoCAD 2013 > " & vbCrLf & " < DXF 2000 > 、< DXF 2004 > 、< DXF 2007 > 、< DXF 2010 > 、< DXF 2013 >" & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            ' This group covers four stored values in each range (15–18 and 33–36), where the
            ' other groups cover three.
            Case 15, 16, 17, 18, 33, 34, 35, 36
                If (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CAD2013 Or cmbData.Text = STR_CAD2016 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010 Or cmbData.Text = STR_CADDXF2013 Or cmbData.Text = STR_CADDXF2016) And sWindowLoad = "0" Then
                    bReturn = True
                ElseIf (cmbData.Text = STR_CAD2000 Or cmbData.Text = STR_CAD2004 Or cmbData.Text = STR_CAD2007 Or cmbData.Text = STR_CAD2010 Or cmbData.Text = STR_CAD2013 Or cmbData.Text = STR_CAD2016 Or cmbData.Text = STR_CADDXF2000 Or cmbData.Text = STR_CADDXF2004 Or cmbData.Text = STR_CADDXF2007 Or cmbData.Text = STR_CADDXF2010 Or cmbData.Text = STR_CADDXF2013 Or cmbData.Text = STR_CADDXF2016 Or cmbData.Text = STR_COMBOX_TEXT1) And sWindowLoad = "2" Then
                    bReturn = True
                Else
                    ErrorProvider1.SetError(cmbData, "現在選択されているAutoCADのバージョンでは" & vbCrLf & " < AutoCAD 2000 > 、< AutoCAD 2004 > 、< AutoCAD 2007 > 、< AutoCAD 2010 > 、< AutoCAD 2013 > 、< AutoCAD 2016 > " & vbCrLf & " < DXF 2000 > 、< DXF 2004 > 、< DXF 2007 > 、< DXF 2010 > 、< DXF 2013 > 、< DXF 2016 >" & vbCrLf & "以外は、選択できません。")
                    bReturn = False
                End If
            ' Any stored value not listed, such as 19, 20 or anything above 36, accepts every
            ' format.
            Case Else
                bReturn = True
        End Select

        Return bReturn

    End Function


    Private Sub cmbData_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbData.Validating
        ' A format the check rejects cancels, so focus stays in the box with its message, as in
        ' ComboBox4_Validating.
        Dim chkflg As Boolean = cmbDataValdat()
        e.Cancel = Not chkflg
    End Sub

    Private Sub cmbData_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbData.Validated
        ' Validated follows only an accepted format, so this clears the message of an earlier
        ' rejected one.
        ErrorProvider1.SetError(CType(sender, Control), "")
    End Sub

    ''' <summary>
    ''' ProFileValidat runs on both Validating and Validated. Neither handler sets Cancel, so focus
    ''' can always leave the profile box, and the call runs twice each time it does.
    ''' </summary>
    Private Sub cmbProfile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProfile.Validated
        ProFileValidat(sDefaultPro)
    End Sub

    Private Sub cmbProfile_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProfile.Validating
        ProFileValidat(sDefaultPro)
    End Sub

    ''' <summary>
    ''' Saves the box's text when it gains focus, so that txtView1_Validating can restore it if the
    ''' new input is invalid.
    ''' </summary>
    Private Sub txtMeasure1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeasure2.Enter, txtMeasure1.Enter, txtView1.Enter, txtView2.Enter, txtView3.Enter, txtView4.Enter, txtOffsetY.Enter, txtOffsetX.Enter
        sTextDef = CType(sender, TextBox).Text
    End Sub

    ''' <summary>
    ''' Writes to the same sTextDef field for these combo boxes. Because the field is shared, it
    ''' holds the text of whichever listed control gained focus most recently.
    ''' </summary>
    Private Sub ComboBox8_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox14.Enter, ComboBox8.Enter, ComboBox10.Enter, ComboBox12.Enter, ComboBox13.Enter, ComboBox16.Enter, ComboBox15.Enter, ComboBox23.Enter, ComboBox22.Enter, ComboBox24.Enter, ComboBox21.Enter, cmbLyDel.Enter
        sTextDef = CType(sender, ComboBox).Text
    End Sub

    Private Sub txtView1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMeasure1.Validating, txtMeasure2.Validating, txtOffsetX.Validating, txtOffsetY.Validating, txtView2.Validating, txtView4.Validating, txtView3.Validating, txtView1.Validating
        ' Non-numeric input is replaced by the entry text, and the handler exits early. Cancel is
        ' never set, so focus still moves on.
        If Not IsNumeric(CType(sender, TextBox).Text) Then CType(sender, TextBox).Text = sTextDef : Exit Sub
        Try
            Dim dShougenp As Double
            dShougenp = CDbl(CType(sender, TextBox).Text)
            ' Converting to Double and back normalizes the text. For example, "1.50" becomes 1.5
            ' and is written back as "1.5", and "1e3" becomes "1000".
            CType(sender, TextBox).Text = CStr(dShougenp)
        Catch ex As Exception
            ' If the conversion throws, the box gets its entry text back, the same as for
            ' non-numeric input.
            CType(sender, TextBox).Text = sTextDef
        End Try

    End Sub

    ''' <summary>
    ''' Both check boxes share this handler, and each gets its own tooltip. Checked says the value
    ''' stays "0" after the script ends. Indeterminate says it becomes "1". Unchecked removes the
    ''' tooltip by setting empty text.
    ''' </summary>
    Private Sub chkPROXYNOTICE_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPROXYNOTICE.CheckStateChanged, chkISAVEBAK.CheckStateChanged
        Dim sNewCaption As String = ""
        Select Case CType(sender, CheckBox).CheckState
            Case CheckState.Checked
                sNewCaption = "スクリプト終了後も、「0」のままです。"
            Case CheckState.Indeterminate
                sNewCaption = "スクリプト終了後は、「1」になります。"
            Case CheckState.Unchecked
                sNewCaption = ""
        End Select
        ToolTip1.SetToolTip(CType(sender, CheckBox), sNewCaption)

    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Form6 is shown modally with this form as its owner, and any exception raised while it is
        ' shown is caught and ignored.
        Dim f As New Form6
        Try 'エラートラップ開始
            With f
                .Refresh()
                .Owner = Me
                .ShowDialog()
            End With
        Catch ex As Exception
        End Try
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here,
        ' once the dialog returns or fails.
        f.Dispose()

    End Sub

    ''' <summary>
    ''' The Indeterminate state disables all eight dependent boxes. Otherwise they are enabled only
    ''' while CheckBox20 is unchecked, so checking it disables CheckBox21 through CheckBox28.
    ''' </summary>
    Private Sub CheckBox20_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckStateChanged
        If CType(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            CheckBox21.Enabled = False
            CheckBox22.Enabled = False
            CheckBox23.Enabled = False
            CheckBox24.Enabled = False
            CheckBox25.Enabled = False
            CheckBox26.Enabled = False
            CheckBox27.Enabled = False
            CheckBox28.Enabled = False
        Else
            CheckBox21.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox22.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox23.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox24.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox25.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox26.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox27.Enabled = Not CType(sender, CheckBox).Checked
            CheckBox28.Enabled = Not CType(sender, CheckBox).Checked
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse of CheckBox20: cmbLyDel and Label19 are enabled only while CheckBox30 is
    ''' Checked, and Indeterminate disables them as well.
    ''' </summary>
    Private Sub CheckBox30_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox30.CheckStateChanged
        If CType(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            cmbLyDel.Enabled = False
            Label19.Enabled = False
        Else
            cmbLyDel.Enabled = CType(sender, CheckBox).Checked
            Label19.Enabled = CType(sender, CheckBox).Checked
        End If
    End Sub

    ''' <summary>
    ''' Switches between GroupBox28 and GroupBox29 and rebuilds ComboBox7's items. It then sets
    ''' Label46, ComboBox23 and ComboBox24 using the same rules as CheckBox42_CheckStateChanged.
    ''' </summary>
    Private Sub RadioButton24_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton24.CheckedChanged
        GroupBox28.Enabled = RadioButton24.Checked
        GroupBox29.Enabled = Not RadioButton24.Checked
        ' The list is cleared before each refill, so repeated toggling never adds duplicate items.
        Me.ComboBox7.Items.Clear()
        If RadioButton24.Checked Then
            ' The thirteen-item list is the nine positions plus 両端揃え, フィット, 中心 and 右寄せ.
            Dim daiawase() As String = New String() {"左上", "上中心", "右上", "左中央", "中央", "右中央", "左下", "下中心", "右下", "両端揃え", "フィット", "中心", "右寄せ"}
            Me.ComboBox7.Items.AddRange(daiawase)
            ' When CheckBox42 is checked, the three dependent controls are enabled for 両端揃え or
            ' フィット. For any other text, they follow RadioButton23.
            If CheckBox42.CheckState = CheckState.Checked Then
                Me.ComboBox7.Enabled = True
                Select Case Me.ComboBox7.Text
                    Case "両端揃え", "フィット"
                        Label46.Enabled = True
                        ComboBox23.Enabled = True
                        ComboBox24.Enabled = True
                    Case Else
                        If RadioButton23.Checked Then
                            Label46.Enabled = True
                            ComboBox23.Enabled = True
                            ComboBox24.Enabled = True
                        Else
                            Label46.Enabled = False
                            ComboBox23.Enabled = False
                            ComboBox24.Enabled = False
                        End If
                End Select
            Else
                Me.ComboBox7.Enabled = False
                If RadioButton23.Checked Then
                    Label46.Enabled = True
                    ComboBox23.Enabled = True
                    ComboBox24.Enabled = True
                Else
                    Label46.Enabled = False
                    ComboBox23.Enabled = False
                    ComboBox24.Enabled = False
                End If
            End If
        Else
            ' With RadioButton24 off, only the nine positions are listed, and the three dependent
            ' controls are always enabled.
            Dim daiawase() As String = New String() {"左上", "上中心", "右上", "左中央", "中央", "右中央", "左下", "下中心", "右下"}
            Me.ComboBox7.Items.AddRange(daiawase)
            Label46.Enabled = True
            ComboBox23.Enabled = True
            ComboBox24.Enabled = True
        End If

        ' Any of the four extra items, or empty text, resets the selection to index 0 (左上),
        ' including when RadioButton24 is checked. If the index changes,
        ' ComboBox7_SelectedIndexChanged runs and recomputes the dependent controls.
        Select Case ComboBox7.Text
            Case "両端揃え", "フィット", "中心", "右寄せ", ""
                ComboBox7.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Here the dependent controls are enabled only when RadioButton24 is off, or when CheckBox42
    ''' is checked and the text is 両端揃え or フィット. Unlike the two handlers above, this one does not
    ''' look at RadioButton23.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If RadioButton24.Checked = True Then
            If CheckBox42.Checked = True Then
                Select Case Me.ComboBox7.Text
                    Case "両端揃え", "フィット"
                        Label46.Enabled = True
                        ComboBox23.Enabled = True
                        ComboBox24.Enabled = True
                    Case Else
                        Label46.Enabled = False
                        ComboBox23.Enabled = False
                        ComboBox24.Enabled = False
                End Select
            Else
                Label46.Enabled = False
                ComboBox23.Enabled = False
                ComboBox24.Enabled = False
            End If
        Else
            Label46.Enabled = True
            ComboBox23.Enabled = True
            ComboBox24.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Limits Value to the Minimum–Maximum range. For example, if Maximum is 60 and Value is 75,
    ''' Value becomes 60.
    ''' </summary>
    Private Sub NumUPTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUPTime.Validated
        If CType(sender, NumericUpDown).Maximum < CType(sender, NumericUpDown).Value Then CType(sender, NumericUpDown).Value = CType(sender, NumericUpDown).Maximum
        If CType(sender, NumericUpDown).Minimum > CType(sender, NumericUpDown).Value Then CType(sender, NumericUpDown).Value = CType(sender, NumericUpDown).Minimum
    End Sub

    ''' <summary>
    ''' Only Checked enables ComboBox6. Unchecked and Indeterminate both disable it, and the same
    ''' applies to CheckBox44, CheckBox45 and CheckBox46 below.
    ''' </summary>
    Private Sub CheckBox41_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox41.CheckStateChanged
        If CheckBox41.CheckState = CheckState.Checked Then
            ComboBox6.Enabled = True
        Else
            ComboBox6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ComboBox7 is enabled only while CheckBox42 is Checked. The dependent controls then follow
    ''' RadioButton23, or, when RadioButton23 is off, whether the text is 両端揃え or フィット.
    ''' </summary>
    Private Sub CheckBox42_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox42.CheckStateChanged
        If CheckBox42.CheckState = CheckState.Checked Then
            Me.ComboBox7.Enabled = True
            If RadioButton23.Checked = True Then
                Label46.Enabled = True
                ComboBox23.Enabled = True
                ComboBox24.Enabled = True
            Else
                Select Case Me.ComboBox7.Text
                    Case "両端揃え", "フィット"
                        Label46.Enabled = True
                        ComboBox23.Enabled = True
                        ComboBox24.Enabled = True
                    Case Else
                        Label46.Enabled = False
                        ComboBox23.Enabled = False
                        ComboBox24.Enabled = False
                End Select
            End If
        Else
            ' With CheckBox42 not Checked, ComboBox7's text is ignored, and only RadioButton23
            ' decides the dependent controls.
            Me.ComboBox7.Enabled = False
            If RadioButton23.Checked Then
                Label46.Enabled = True
                ComboBox23.Enabled = True
                ComboBox24.Enabled = True
            Else
                Label46.Enabled = False
                ComboBox23.Enabled = False
                ComboBox24.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only the Checked state enables both radio buttons, both labels and ComboBox13, all together.
    ''' </summary>
    Private Sub CheckBox43_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox43.CheckStateChanged
        If CheckBox43.CheckState = CheckState.Checked Then
            RadioButton41.Enabled = True
            RadioButton42.Enabled = True
            Label47.Enabled = True
            Label48.Enabled = True
            ComboBox13.Enabled = True
        Else
            RadioButton41.Enabled = False
            RadioButton42.Enabled = False
            Label47.Enabled = False
            Label48.Enabled = False
            ComboBox13.Enabled = False
        End If
    End Sub

    Private Sub CheckBox44_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox44.CheckStateChanged
        If CheckBox44.CheckState = CheckState.Checked Then
            ComboBox14.Enabled = True
        Else
            ComboBox14.Enabled = False
        End If
    End Sub

    Private Sub CheckBox45_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox45.CheckStateChanged
        If CheckBox45.CheckState = CheckState.Checked Then
            ComboBox15.Enabled = True
        Else
            ComboBox15.Enabled = False
        End If
    End Sub

    Private Sub CheckBox46_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox46.CheckStateChanged
        If CheckBox46.CheckState = CheckState.Checked Then
            ComboBox16.Enabled = True
        Else
            ComboBox16.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ComboBox10 and cmbLyDel share this filter, so both accept only digits and backspace typed
    ''' from the keyboard.
    ''' </summary>
    Private Sub cmbLyDel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox10.KeyPress, cmbLyDel.KeyPress
        'ReadOnlyだとサイズ変更できないので
        '入力された文字を調べ、数字とバックスペースキー以外はキャンセル
        If IsNumeric(e.KeyChar) Or e.KeyChar = ChrW(8) Then
        Else
            '文字を無効にする
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Only index 0 enables chkPrintStamp and Button3, the button that opens Form6. Any other
    ''' index, including -1 when nothing is selected, disables both.
    ''' </summary>
    Private Sub cmbScrSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbScrSetting.SelectedIndexChanged
        Select Case CType(sender, ComboBox).SelectedIndex
            Case 0
                chkPrintStamp.Enabled = True
                Button3.Enabled = True
            Case Else
                chkPrintStamp.Enabled = False
                Button3.Enabled = False

        End Select
    End Sub
End Class
