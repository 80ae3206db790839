''' <summary>
''' Edits the print stamp options kept in the per-user settings store under the application name and
''' SECTION. Loading reads each key, with its own default, into the form's controls. The OK button
''' writes the same keys back and then closes with DialogResult.OK. Booleans are stored as the text
''' Boolean.ToString writes and are read back through ReadBool.
''' </summary>
Public Class Form6

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は InitializeComponent() 呼び出しの後に記述します。
    End Sub

    ''' <summary>
    ''' Load and the OK button share this one section, so a key written by Button1_Click is read
    ''' back by Form6_Load the next time the dialog opens.
    ''' </summary>
    Private Const SECTION As String = STR_REG_SCR

    '-----------------------------------------------------------------------
    ' 保存されている印刷スタンプの設定を読み込む
    ' (既定値は PrintScript.PlotStampAction と同じ)
    '-----------------------------------------------------------------------
    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 図面名、レイアウト名、日付と時刻、ログイン名、デバイス名、用紙サイズ、印刷尺度
        CheckBox1.Checked = ReadBool("PrintStampField0", True)
        ' On a first run only fields 0, 2, 4 and 9 start checked, and each key's number is one
        ' below its check box's number.
        CheckBox2.Checked = ReadBool("PrintStampField1", False)
        CheckBox3.Checked = ReadBool("PrintStampField2", True)
        CheckBox4.Checked = ReadBool("PrintStampField3", False)
        CheckBox5.Checked = ReadBool("PrintStampField4", True)
        CheckBox6.Checked = ReadBool("PrintStampField5", False)
        CheckBox7.Checked = ReadBool("PrintStampField6", False)

        ' 位置・方向・単位は、設定が無ければ一覧の先頭
        SelectItem(ComboBox1, GetSetting(Application.ProductName, SECTION, "PrintStampPosition", ""))
        ' A saved text that no longer equals any item also falls back to the first item, because
        ' IndexOf compares case-sensitively.
        SelectItem(ComboBox2, GetSetting(Application.ProductName, SECTION, "PrintStampCourse", ""))
        CheckBox8.Checked = ReadBool("PrintStampField7", False)

        ' Offsets are restored and saved as raw text with no numeric check in this form, and a
        ' missing key shows 2.
        TextBox1.Text = GetSetting(Application.ProductName, SECTION, "PrintStampOffsetX", "2")
        TextBox2.Text = GetSetting(Application.ProductName, SECTION, "PrintStampOffsetY", "2")

        ' A missing key gives an empty string and so selects RadioButton2; only the exact text
        ' True, as written on save, selects RadioButton1.
        If GetSetting(Application.ProductName, SECTION, "PrintStampTerritory1", "") = "True" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If

        For Each ff As FontFamily In FontFamily.Families
            ComboBox4.Items.Add(ff.Name)
        Next
        ' Unlike the other combo boxes, the font name is assigned to Text directly, and both font
        ' fields default to empty text.
        ComboBox4.Text = GetSetting(Application.ProductName, SECTION, "PrintStampFontName", "")
        TextBox3.Text = GetSetting(Application.ProductName, SECTION, "PrintStampFontHeight", "")
        CheckBox9.Checked = ReadBool("PrintStampField8", False)

        SelectItem(ComboBox3, GetSetting(Application.ProductName, SECTION, "PrintStampUnit", ""))
        CheckBox10.Checked = ReadBool("PrintStampField9", True)
    End Sub

    '-----------------------------------------------------------------------
    ' OK ボタン：保存して閉じる
    '-----------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SaveSetting(Application.ProductName, SECTION, "PrintStampField0", CheckBox1.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField1", CheckBox2.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField2", CheckBox3.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField3", CheckBox4.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField4", CheckBox5.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField5", CheckBox6.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField6", CheckBox7.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampPosition", ComboBox1.Text)
        SaveSetting(Application.ProductName, SECTION, "PrintStampCourse", ComboBox2.Text)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField7", CheckBox8.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampOffsetX", TextBox1.Text.Trim)
        SaveSetting(Application.ProductName, SECTION, "PrintStampOffsetY", TextBox2.Text.Trim)
        SaveSetting(Application.ProductName, SECTION, "PrintStampTerritory1", RadioButton1.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampFontName", ComboBox4.Text.Trim)
        SaveSetting(Application.ProductName, SECTION, "PrintStampFontHeight", TextBox3.Text.Trim)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField8", CheckBox9.Checked.ToString)
        SaveSetting(Application.ProductName, SECTION, "PrintStampUnit", ComboBox3.Text)
        SaveSetting(Application.ProductName, SECTION, "PrintStampField9", CheckBox10.Checked.ToString)

        ' Setting DialogResult lets the caller of ShowDialog tell a saved close from any other
        ' close.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    '-----------------------------------------------------------------------
    ' 真偽値の設定を読む
    '-----------------------------------------------------------------------
    Private Function ReadBool(ByVal key As String, ByVal def As Boolean) As Boolean
        ' CBool also accepts numeric text, with 0 giving False and any other number True; other
        ' text raises InvalidCastException, which is not caught here and so escapes from
        ' Form6_Load.
        Return CBool(GetSetting(Application.ProductName, SECTION, key, def.ToString))
    End Function

    '-----------------------------------------------------------------------
    ' 一覧に一致する項目を選ぶ（なければ先頭の項目）
    '-----------------------------------------------------------------------
    Private Sub SelectItem(ByVal cmb As ComboBox, ByVal value As String)
        ' IndexOf gives -1 for a missing or empty value, which becomes index 0; with an empty
        ' list, setting SelectedIndex to 0 throws, so each list needs its items before Load runs.
        Dim i As Integer = cmb.Items.IndexOf(value)
        If i < 0 Then
            i = 0
        End If
        cmb.SelectedIndex = i
    End Sub

End Class
