Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Security
Imports System.Windows.Forms

Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OptionForm))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cmdPaper = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabCommon1 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbScrSetting = New System.Windows.Forms.ComboBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.chkPrintStamp = New System.Windows.Forms.CheckBox
        Me.chkISAVEBAK = New System.Windows.Forms.CheckBox
        Me.chkPROXYNOTICE = New System.Windows.Forms.CheckBox
        Me.chkReadOnly = New System.Windows.Forms.CheckBox
        Me.chkQuit = New System.Windows.Forms.CheckBox
        Me.grpAutoCAD = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbProfile = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbAutoCAD = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtACADLTFolder = New IgnoreContextTextbox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtStyleFolder = New IgnoreContextTextbox
        Me.txtPrinterFolder = New IgnoreContextTextbox
        Me.tabScript1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.RadioButton20 = New System.Windows.Forms.RadioButton
        Me.RadioButton19 = New System.Windows.Forms.RadioButton
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.RadioButton18 = New System.Windows.Forms.RadioButton
        Me.RadioButton17 = New System.Windows.Forms.RadioButton
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.RadioButton16 = New System.Windows.Forms.RadioButton
        Me.RadioButton15 = New System.Windows.Forms.RadioButton
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.lblQuality = New System.Windows.Forms.Label
        Me.cmbQuality = New System.Windows.Forms.ComboBox
        Me.RadioButton14 = New System.Windows.Forms.RadioButton
        Me.RadioButton13 = New System.Windows.Forms.RadioButton
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.CheckBox0 = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.cmbLayout = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMeasure1 = New System.Windows.Forms.TextBox
        Me.txtMeasure2 = New System.Windows.Forms.TextBox
        Me.chkFit = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtOffsetX = New System.Windows.Forms.TextBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkCenter = New System.Windows.Forms.CheckBox
        Me.txtOffsetY = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkAutoInput = New System.Windows.Forms.CheckBox
        Me.cmbAutoInput = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtView2 = New System.Windows.Forms.TextBox
        Me.lblView1 = New System.Windows.Forms.Label
        Me.lblView2 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.txtView4 = New System.Windows.Forms.TextBox
        Me.txtView3 = New System.Windows.Forms.TextBox
        Me.txtView1 = New System.Windows.Forms.TextBox
        Me.cmbView = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.tabScript2 = New System.Windows.Forms.TabPage
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.chkBigSmallFile = New System.Windows.Forms.CheckBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbFile2 = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbFile1 = New System.Windows.Forms.ComboBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.cmbTextReplace4 = New System.Windows.Forms.ComboBox
        Me.cmbTextReplace3 = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkTextREP2 = New System.Windows.Forms.CheckBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.cmbTextReplace2 = New System.Windows.Forms.ComboBox
        Me.cmbTextReplace1 = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkTextREP1 = New System.Windows.Forms.CheckBox
        Me.chkWord = New System.Windows.Forms.CheckBox
        Me.chkBigSmall = New System.Windows.Forms.CheckBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbData = New System.Windows.Forms.ComboBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.rdoZoom1 = New System.Windows.Forms.RadioButton
        Me.rdoZoom2 = New System.Windows.Forms.RadioButton
        Me.rdoZoom3 = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.NumUPTime = New System.Windows.Forms.NumericUpDown
        Me.tabScript3 = New System.Windows.Forms.TabPage
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.ComboBox24 = New System.Windows.Forms.ComboBox
        Me.ComboBox23 = New System.Windows.Forms.ComboBox
        Me.CheckBox40 = New System.Windows.Forms.CheckBox
        Me.ComboBox22 = New System.Windows.Forms.ComboBox
        Me.ComboBox21 = New System.Windows.Forms.ComboBox
        Me.CheckBox42 = New System.Windows.Forms.CheckBox
        Me.CheckBox41 = New System.Windows.Forms.CheckBox
        Me.RadioButton24 = New System.Windows.Forms.RadioButton
        Me.RadioButton23 = New System.Windows.Forms.RadioButton
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.ComboBox16 = New System.Windows.Forms.ComboBox
        Me.ComboBox13 = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.ComboBox15 = New System.Windows.Forms.ComboBox
        Me.ComboBox14 = New System.Windows.Forms.ComboBox
        Me.CheckBox44 = New System.Windows.Forms.CheckBox
        Me.CheckBox46 = New System.Windows.Forms.CheckBox
        Me.CheckBox45 = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.RadioButton42 = New System.Windows.Forms.RadioButton
        Me.RadioButton41 = New System.Windows.Forms.RadioButton
        Me.CheckBox43 = New System.Windows.Forms.CheckBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.ComboBox12 = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.ComboBox8 = New System.Windows.Forms.ComboBox
        Me.ComboBox11 = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.ComboBox10 = New System.Windows.Forms.ComboBox
        Me.ComboBox9 = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.cmbLyDel = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.CheckBox30 = New System.Windows.Forms.CheckBox
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnChange = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tabCommon1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.grpAutoCAD.SuspendLayout()
        Me.tabScript1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabScript2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        CType(Me.NumUPTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabScript3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(416, 384)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(514, 384)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 22)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "キャンセル"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'cmdPaper
        '
        Me.cmdPaper.Enabled = False
        Me.cmdPaper.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpKeyword(Me.cmdPaper, "")
        Me.cmdPaper.Location = New System.Drawing.Point(6, 14)
        Me.cmdPaper.Name = "cmdPaper"
        Me.HelpProvider1.SetShowHelp(Me.cmdPaper, True)
        Me.cmdPaper.Size = New System.Drawing.Size(50, 19)
        Me.cmdPaper.TabIndex = 21
        Me.cmdPaper.Text = "取得(&Z)"
        Me.ToolTip1.SetToolTip(Me.cmdPaper, "(*.pc3)ファイルから用紙サイズを取得します")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabCommon1)
        Me.TabControl1.Controls.Add(Me.tabScript1)
        Me.TabControl1.Controls.Add(Me.tabScript2)
        Me.TabControl1.Controls.Add(Me.tabScript3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 370)
        Me.TabControl1.TabIndex = 4
        '
        'tabCommon1
        '
        Me.tabCommon1.BackColor = System.Drawing.SystemColors.Control
        Me.tabCommon1.Controls.Add(Me.Panel3)
        Me.tabCommon1.Location = New System.Drawing.Point(4, 21)
        Me.tabCommon1.Name = "tabCommon1"
        Me.tabCommon1.Size = New System.Drawing.Size(616, 345)
        Me.tabCommon1.TabIndex = 1
        Me.tabCommon1.Text = "スクリプトファイル全般"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox9)
        Me.Panel3.Controls.Add(Me.grpAutoCAD)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(614, 345)
        Me.Panel3.TabIndex = 18
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.cmbScrSetting)
        Me.GroupBox9.Controls.Add(Me.Button3)
        Me.GroupBox9.Controls.Add(Me.chkPrintStamp)
        Me.GroupBox9.Controls.Add(Me.chkISAVEBAK)
        Me.GroupBox9.Controls.Add(Me.chkPROXYNOTICE)
        Me.GroupBox9.Controls.Add(Me.chkReadOnly)
        Me.GroupBox9.Controls.Add(Me.chkQuit)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(600, 196)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "スクリプトファイル仕様"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(10, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(143, 16)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "実行するスクリプトファイル(&S)"
        '
        'cmbScrSetting
        '
        Me.cmbScrSetting.ItemHeight = 12
        Me.cmbScrSetting.Items.AddRange(New Object() {"印刷用スクリプトファイル", "ファイルの保存形式を変換するスクリプトファイル", "スライドショー用のスクリプトファイル", "テキスト置換のスクリプトファイル", "ファイル名変更プログラム <スクリプト未使用>", "ファイルサイズ縮小のスクリプトファイル", "加算(インクリメンタル)スクリプトファイル"})
        Me.cmbScrSetting.Location = New System.Drawing.Point(10, 32)
        Me.cmbScrSetting.MaxDropDownItems = 20
        Me.cmbScrSetting.Name = "cmbScrSetting"
        Me.cmbScrSetting.Size = New System.Drawing.Size(280, 20)
        Me.cmbScrSetting.TabIndex = 1
        Me.cmbScrSetting.Text = "印刷用スクリプトファイル"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(204, 58)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(39, 22)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "設定"
        '
        'chkPrintStamp
        '
        Me.chkPrintStamp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintStamp.Location = New System.Drawing.Point(69, 62)
        Me.chkPrintStamp.Name = "chkPrintStamp"
        Me.chkPrintStamp.Size = New System.Drawing.Size(116, 16)
        Me.chkPrintStamp.TabIndex = 2
        Me.chkPrintStamp.Text = "印刷スタンプON(&M)"
        '
        'chkISAVEBAK
        '
        Me.chkISAVEBAK.Checked = True
        Me.chkISAVEBAK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkISAVEBAK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkISAVEBAK.Location = New System.Drawing.Point(307, 84)
        Me.chkISAVEBAK.Name = "chkISAVEBAK"
        Me.chkISAVEBAK.Size = New System.Drawing.Size(266, 16)
        Me.chkISAVEBAK.TabIndex = 7
        Me.chkISAVEBAK.Text = "ISAVEBAK システム変数を「0」にする(&V)"
        Me.chkISAVEBAK.ThreeState = True
        '
        'chkPROXYNOTICE
        '
        Me.chkPROXYNOTICE.Checked = True
        Me.chkPROXYNOTICE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPROXYNOTICE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPROXYNOTICE.Location = New System.Drawing.Point(307, 62)
        Me.chkPROXYNOTICE.Name = "chkPROXYNOTICE"
        Me.chkPROXYNOTICE.Size = New System.Drawing.Size(266, 16)
        Me.chkPROXYNOTICE.TabIndex = 6
        Me.chkPROXYNOTICE.Text = "PROXYNOTICE システム変数を「0」にする(&Y)"
        Me.chkPROXYNOTICE.ThreeState = True
        '
        'chkReadOnly
        '
        Me.chkReadOnly.Checked = True
        Me.chkReadOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReadOnly.Location = New System.Drawing.Point(307, 40)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(280, 16)
        Me.chkReadOnly.TabIndex = 5
        Me.chkReadOnly.Text = "編集中・読み取り専用ファイルがある場合に警告する(&I)"
        '
        'chkQuit
        '
        Me.chkQuit.Checked = True
        Me.chkQuit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkQuit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQuit.Location = New System.Drawing.Point(307, 18)
        Me.chkQuit.Name = "chkQuit"
        Me.chkQuit.Size = New System.Drawing.Size(242, 16)
        Me.chkQuit.TabIndex = 4
        Me.chkQuit.Text = "スクリプトファイル終了時にAutoCADを閉じる(&X)"
        '
        'grpAutoCAD
        '
        Me.grpAutoCAD.Controls.Add(Me.Label24)
        Me.grpAutoCAD.Controls.Add(Me.cmbProfile)
        Me.grpAutoCAD.Controls.Add(Me.Label20)
        Me.grpAutoCAD.Controls.Add(Me.cmbAutoCAD)
        Me.grpAutoCAD.Controls.Add(Me.Label23)
        Me.grpAutoCAD.Controls.Add(Me.Label22)
        Me.grpAutoCAD.Controls.Add(Me.txtACADLTFolder)
        Me.grpAutoCAD.Controls.Add(Me.Label21)
        Me.grpAutoCAD.Controls.Add(Me.txtStyleFolder)
        Me.grpAutoCAD.Controls.Add(Me.txtPrinterFolder)
        Me.grpAutoCAD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAutoCAD.Location = New System.Drawing.Point(7, 206)
        Me.grpAutoCAD.Name = "grpAutoCAD"
        Me.grpAutoCAD.Size = New System.Drawing.Size(600, 131)
        Me.grpAutoCAD.TabIndex = 3
        Me.grpAutoCAD.TabStop = False
        Me.grpAutoCAD.Text = "AutoCADの設定"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(200, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(74, 16)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "プロファイル(&O)"
        '
        'cmbProfile
        '
        Me.cmbProfile.ItemHeight = 12
        Me.cmbProfile.Location = New System.Drawing.Point(200, 32)
        Me.cmbProfile.MaxDropDownItems = 20
        Me.cmbProfile.Name = "cmbProfile"
        Me.cmbProfile.Size = New System.Drawing.Size(340, 20)
        Me.cmbProfile.TabIndex = 4
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(10, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(141, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "AutoCADバージョン(&A)"
        '
        'cmbAutoCAD
        '
        Me.cmbAutoCAD.ItemHeight = 12
        Me.cmbAutoCAD.Location = New System.Drawing.Point(10, 32)
        Me.cmbAutoCAD.MaxDropDownItems = 20
        Me.cmbAutoCAD.Name = "cmbAutoCAD"
        Me.cmbAutoCAD.Size = New System.Drawing.Size(165, 20)
        Me.cmbAutoCAD.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(40, 106)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(124, 16)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "スタイルテーブル(&T)"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(40, 84)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(124, 16)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "プリンタ環境設定(&E)"
        '
        'txtACADLTFolder
        '
        Me.txtACADLTFolder.Location = New System.Drawing.Point(200, 59)
        Me.txtACADLTFolder.MaxLength = 50
        Me.txtACADLTFolder.Name = "txtACADLTFolder"
        Me.txtACADLTFolder.ReadOnly = True
        Me.txtACADLTFolder.Size = New System.Drawing.Size(340, 19)
        Me.txtACADLTFolder.TabIndex = 6
        Me.txtACADLTFolder.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(40, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(144, 16)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "AutoCAD本体のフォルダ(&R)"
        '
        'txtStyleFolder
        '
        Me.txtStyleFolder.Location = New System.Drawing.Point(200, 103)
        Me.txtStyleFolder.MaxLength = 50
        Me.txtStyleFolder.Name = "txtStyleFolder"
        Me.txtStyleFolder.ReadOnly = True
        Me.txtStyleFolder.Size = New System.Drawing.Size(340, 19)
        Me.txtStyleFolder.TabIndex = 10
        Me.txtStyleFolder.Text = ""
        '
        'txtPrinterFolder
        '
        Me.txtPrinterFolder.Location = New System.Drawing.Point(200, 81)
        Me.txtPrinterFolder.MaxLength = 50
        Me.txtPrinterFolder.Name = "txtPrinterFolder"
        Me.txtPrinterFolder.ReadOnly = True
        Me.txtPrinterFolder.Size = New System.Drawing.Size(340, 19)
        Me.txtPrinterFolder.TabIndex = 8
        Me.txtPrinterFolder.Text = ""
        '
        'tabScript1
        '
        Me.tabScript1.Controls.Add(Me.Panel1)
        Me.tabScript1.Location = New System.Drawing.Point(4, 21)
        Me.tabScript1.Name = "tabScript1"
        Me.tabScript1.Size = New System.Drawing.Size(616, 345)
        Me.tabScript1.TabIndex = 0
        Me.tabScript1.Text = "印刷用スクリプト設定"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox24)
        Me.Panel1.Controls.Add(Me.GroupBox23)
        Me.Panel1.Controls.Add(Me.GroupBox22)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Controls.Add(Me.GroupBox12)
        Me.Panel1.Controls.Add(Me.GroupBox14)
        Me.Panel1.Controls.Add(Me.GroupBox13)
        Me.Panel1.Controls.Add(Me.GroupBox11)
        Me.Panel1.Controls.Add(Me.GroupBox10)
        Me.Panel1.Controls.Add(Me.GroupBox8)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(614, 346)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.RadioButton20)
        Me.GroupBox24.Controls.Add(Me.RadioButton19)
        Me.GroupBox24.Controls.Add(Me.CheckBox11)
        Me.GroupBox24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox24.Location = New System.Drawing.Point(175, 299)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox24.TabIndex = 24
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Tag = ""
        Me.GroupBox24.Visible = False
        '
        'RadioButton20
        '
        Me.RadioButton20.Checked = True
        Me.RadioButton20.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton20.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton20.TabIndex = 2
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Tag = "1"
        Me.RadioButton20.Text = "しない(&L)"
        '
        'RadioButton19
        '
        Me.RadioButton19.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton19.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton19.TabIndex = 1
        Me.RadioButton19.Tag = "1"
        Me.RadioButton19.Text = "する(&E)"
        '
        'CheckBox11
        '
        Me.CheckBox11.Checked = True
        Me.CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox11.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(134, 16)
        Me.CheckBox11.TabIndex = 0
        Me.CheckBox11.Text = "ペーパー空間の隠線(&J)"
        Me.ToolTip1.SetToolTip(Me.CheckBox11, "ペーパー空間を最後に印刷しますか？")
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.RadioButton18)
        Me.GroupBox23.Controls.Add(Me.RadioButton17)
        Me.GroupBox23.Controls.Add(Me.CheckBox10)
        Me.GroupBox23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox23.Location = New System.Drawing.Point(7, 299)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox23.TabIndex = 26
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Tag = ""
        Me.GroupBox23.Visible = False
        '
        'RadioButton18
        '
        Me.RadioButton18.Checked = True
        Me.RadioButton18.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton18.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton18.TabIndex = 2
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Tag = "1"
        Me.RadioButton18.Text = "しない(&L)"
        '
        'RadioButton17
        '
        Me.RadioButton17.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton17.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton17.TabIndex = 1
        Me.RadioButton17.Tag = "1"
        Me.RadioButton17.Text = "する(&E)"
        '
        'CheckBox10
        '
        Me.CheckBox10.Checked = True
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox10.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(132, 16)
        Me.CheckBox10.TabIndex = 0
        Me.CheckBox10.Text = "ペーパー空間を最後(&F)"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "ペーパー空間を最後に印刷しますか？")
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.RadioButton16)
        Me.GroupBox22.Controls.Add(Me.RadioButton15)
        Me.GroupBox22.Controls.Add(Me.CheckBox9)
        Me.GroupBox22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox22.Location = New System.Drawing.Point(175, 257)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox22.TabIndex = 25
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Tag = ""
        Me.GroupBox22.Visible = False
        '
        'RadioButton16
        '
        Me.RadioButton16.Checked = True
        Me.RadioButton16.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton16.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton16.TabIndex = 2
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Tag = "1"
        Me.RadioButton16.Text = "しない(&L)"
        '
        'RadioButton15
        '
        Me.RadioButton15.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton15.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton15.TabIndex = 1
        Me.RadioButton15.Tag = "1"
        Me.RadioButton15.Text = "する(&E)"
        '
        'CheckBox9
        '
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox9.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(132, 16)
        Me.CheckBox9.TabIndex = 0
        Me.CheckBox9.Text = "線の太さを尺度変更(&I)"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "印刷尺度を使用して線の太さを尺度変更しますか？")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(7, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 40)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力デバイス"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "名前(&D)"
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.Location = New System.Drawing.Point(62, 14)
        Me.ComboBox1.MaxDropDownItems = 25
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(250, 20)
        Me.ComboBox1.TabIndex = 19
        Me.ComboBox1.Text = "---"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblQuality)
        Me.GroupBox15.Controls.Add(Me.cmbQuality)
        Me.GroupBox15.Controls.Add(Me.RadioButton14)
        Me.GroupBox15.Controls.Add(Me.RadioButton13)
        Me.GroupBox15.Controls.Add(Me.RadioButton12)
        Me.GroupBox15.Controls.Add(Me.RadioButton11)
        Me.GroupBox15.Controls.Add(Me.CheckBox5)
        Me.GroupBox15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox15.Location = New System.Drawing.Point(7, 257)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox15.TabIndex = 23
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Tag = ""
        '
        'lblQuality
        '
        Me.lblQuality.Enabled = False
        Me.lblQuality.Location = New System.Drawing.Point(88, 32)
        Me.lblQuality.Name = "lblQuality"
        Me.lblQuality.Size = New System.Drawing.Size(71, 16)
        Me.lblQuality.TabIndex = 5
        Me.lblQuality.Text = "処理品質(&Q)"
        '
        'cmbQuality
        '
        Me.cmbQuality.Enabled = False
        Me.cmbQuality.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbQuality.Items.AddRange(New Object() {"ドラフト", "プレビュー", "標準", "プレゼンテーション", "最高品質"})
        Me.cmbQuality.Location = New System.Drawing.Point(16, 32)
        Me.cmbQuality.MaxDropDownItems = 20
        Me.cmbQuality.Name = "cmbQuality"
        Me.cmbQuality.Size = New System.Drawing.Size(110, 20)
        Me.cmbQuality.TabIndex = 6
        Me.cmbQuality.TabStop = False
        Me.cmbQuality.Text = "標準"
        '
        'RadioButton14
        '
        Me.RadioButton14.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton14.Location = New System.Drawing.Point(8, 24)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(90, 16)
        Me.RadioButton14.TabIndex = 4
        Me.RadioButton14.Tag = "1"
        Me.RadioButton14.Text = "レンダリング(&R)"
        '
        'RadioButton13
        '
        Me.RadioButton13.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton13.Location = New System.Drawing.Point(120, 16)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(106, 16)
        Me.RadioButton13.TabIndex = 3
        Me.RadioButton13.Tag = "1"
        Me.RadioButton13.Text = "ワイヤフレーム(&W)"
        '
        'RadioButton12
        '
        Me.RadioButton12.Checked = True
        Me.RadioButton12.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton12.Location = New System.Drawing.Point(56, 16)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton12.TabIndex = 2
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Tag = "1"
        Me.RadioButton12.Text = "しない(&L)"
        '
        'RadioButton11
        '
        Me.RadioButton11.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton11.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(54, 16)
        Me.RadioButton11.TabIndex = 1
        Me.RadioButton11.Tag = "1"
        Me.RadioButton11.Text = "する(&E)"
        '
        'CheckBox5
        '
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox5.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(92, 16)
        Me.CheckBox5.TabIndex = 0
        Me.CheckBox5.Text = "隠線を処理(&J)"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RadioButton10)
        Me.GroupBox12.Controls.Add(Me.RadioButton9)
        Me.GroupBox12.Controls.Add(Me.CheckBox3)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(175, 215)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox12.TabIndex = 22
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Tag = ""
        '
        'RadioButton10
        '
        Me.RadioButton10.Checked = True
        Me.RadioButton10.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton10.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton10.TabIndex = 2
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Tag = "1"
        Me.RadioButton10.Text = "しない(&L)"
        '
        'RadioButton9
        '
        Me.RadioButton9.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton9.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton9.TabIndex = 1
        Me.RadioButton9.Tag = "1"
        Me.RadioButton9.Text = "する(&E)"
        '
        'CheckBox3
        '
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox3.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(82, 16)
        Me.CheckBox3.TabIndex = 0
        Me.CheckBox3.Text = "上下を逆(&U)"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.RadioButton8)
        Me.GroupBox14.Controls.Add(Me.RadioButton7)
        Me.GroupBox14.Controls.Add(Me.CheckBox4)
        Me.GroupBox14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox14.Location = New System.Drawing.Point(7, 215)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox14.TabIndex = 21
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Tag = ""
        '
        'RadioButton8
        '
        Me.RadioButton8.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton8.Enabled = False
        Me.RadioButton8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton8.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton8.TabIndex = 2
        Me.RadioButton8.Tag = "1"
        Me.RadioButton8.Text = "しない(&L)"
        '
        'RadioButton7
        '
        Me.RadioButton7.Checked = True
        Me.RadioButton7.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton7.Enabled = False
        Me.RadioButton7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton7.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton7.TabIndex = 1
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Tag = "1"
        Me.RadioButton7.Text = "する(&E)"
        '
        'CheckBox4
        '
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox4.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(112, 16)
        Me.CheckBox4.TabIndex = 0
        Me.CheckBox4.Text = "線の太さを反映(&B)"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButton6)
        Me.GroupBox13.Controls.Add(Me.RadioButton5)
        Me.GroupBox13.Controls.Add(Me.CheckBox2)
        Me.GroupBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox13.Location = New System.Drawing.Point(175, 173)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox13.TabIndex = 20
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Tag = ""
        '
        'RadioButton6
        '
        Me.RadioButton6.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton6.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(58, 16)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.Tag = "1"
        Me.RadioButton6.Text = "横(&W)"
        '
        'RadioButton5
        '
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton5.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(56, 16)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Tag = "1"
        Me.RadioButton5.Text = "縦(&H)"
        '
        'CheckBox2
        '
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox2.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(86, 16)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "図面方向(&W)"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.RadioButton4)
        Me.GroupBox11.Controls.Add(Me.RadioButton3)
        Me.GroupBox11.Controls.Add(Me.CheckBox1)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox11.Location = New System.Drawing.Point(7, 173)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(162, 38)
        Me.GroupBox11.TabIndex = 19
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Tag = ""
        '
        'RadioButton4
        '
        Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton4.Location = New System.Drawing.Point(86, 18)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(58, 16)
        Me.RadioButton4.TabIndex = 2
        Me.RadioButton4.Tag = "1"
        Me.RadioButton4.Text = "インチ(&I)"
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton3.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(56, 16)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Tag = "1"
        Me.RadioButton3.Text = "ミリ(&M)"
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "用紙単位(&P)"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.RadioButton2)
        Me.GroupBox10.Controls.Add(Me.RadioButton1)
        Me.GroupBox10.Controls.Add(Me.CheckBox0)
        Me.GroupBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox10.Location = New System.Drawing.Point(344, 299)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(263, 38)
        Me.GroupBox10.TabIndex = 30
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Tag = ""
        '
        'RadioButton2
        '
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton2.Location = New System.Drawing.Point(152, 18)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(94, 16)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Tag = "1"
        Me.RadioButton2.Text = "印刷しない(&Z)"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton1.Location = New System.Drawing.Point(24, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(100, 16)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Tag = "1"
        Me.RadioButton1.Text = "印刷する(&P)"
        '
        'CheckBox0
        '
        Me.CheckBox0.Checked = True
        Me.CheckBox0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox0.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox0.Name = "CheckBox0"
        Me.CheckBox0.Size = New System.Drawing.Size(164, 16)
        Me.CheckBox0.TabIndex = 0
        Me.CheckBox0.Text = "印刷設定をファイルに書込(&R)"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cmbLayout)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(330, 40)
        Me.GroupBox8.TabIndex = 15
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Tag = ""
        Me.GroupBox8.Text = "レイアウト"
        '
        'cmbLayout
        '
        Me.cmbLayout.ItemHeight = 12
        Me.cmbLayout.Location = New System.Drawing.Point(62, 14)
        Me.cmbLayout.MaxDropDownItems = 25
        Me.cmbLayout.Name = "cmbLayout"
        Me.cmbLayout.Size = New System.Drawing.Size(250, 20)
        Me.cmbLayout.TabIndex = 2
        Me.cmbLayout.Text = "Model"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "名前(&O)"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ComboBox5)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtMeasure1)
        Me.GroupBox7.Controls.Add(Me.txtMeasure2)
        Me.GroupBox7.Controls.Add(Me.chkFit)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.CheckBox7)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Location = New System.Drawing.Point(344, 159)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(263, 72)
        Me.GroupBox7.TabIndex = 28
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Tag = ""
        '
        'ComboBox5
        '
        Me.ComboBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox5.Items.AddRange(New Object() {"カスタム", "1:1", "1:2", "1:4", "1:8", "1:10", "1:16", "1:20", "1:30", "1:40", "1:50", "1:100", "2:1", "4:1", "8:1", "10:1", "100:1", "1/128""=1'", "1/64""=1'", "1/32""=1'", "1/16""=1'", "3/32""=1'", "1/8""=1'", "3/16""=1'", "1/4""=1'", "3/8""=1'", "1/2""=1'", "3/4""=1'", "1""=1'", "1-1/2""=1'", "3""=1'", "6""=1'", "1'=1'"})
        Me.ComboBox5.Location = New System.Drawing.Point(135, 16)
        Me.ComboBox5.MaxDropDownItems = 25
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(110, 20)
        Me.ComboBox5.TabIndex = 2
        Me.ComboBox5.Text = "カスタム"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(120, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "="
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(202, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "長さの単位"
        '
        'txtMeasure1
        '
        Me.txtMeasure1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMeasure1.Location = New System.Drawing.Point(9, 44)
        Me.txtMeasure1.MaxLength = 10
        Me.txtMeasure1.Name = "txtMeasure1"
        Me.txtMeasure1.Size = New System.Drawing.Size(64, 19)
        Me.txtMeasure1.TabIndex = 3
        Me.txtMeasure1.Text = ""
        '
        'txtMeasure2
        '
        Me.txtMeasure2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMeasure2.Location = New System.Drawing.Point(135, 45)
        Me.txtMeasure2.MaxLength = 10
        Me.txtMeasure2.Name = "txtMeasure2"
        Me.txtMeasure2.Size = New System.Drawing.Size(64, 19)
        Me.txtMeasure2.TabIndex = 4
        Me.txtMeasure2.Text = ""
        '
        'chkFit
        '
        Me.chkFit.Checked = True
        Me.chkFit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFit.Location = New System.Drawing.Point(24, 16)
        Me.chkFit.Name = "chkFit"
        Me.chkFit.Size = New System.Drawing.Size(108, 18)
        Me.chkFit.TabIndex = 1
        Me.chkFit.Text = "尺度自動調整(&S)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(75, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "ﾐﾘﾒｰﾄﾙ"
        '
        'CheckBox7
        '
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox7.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(118, 16)
        Me.CheckBox7.TabIndex = 0
        Me.CheckBox7.Text = "印刷尺度を使用(&A)"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.txtOffsetX)
        Me.GroupBox6.Controls.Add(Me.CheckBox8)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.chkCenter)
        Me.GroupBox6.Controls.Add(Me.txtOffsetY)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(344, 235)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(263, 60)
        Me.GroupBox6.TabIndex = 29
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(135, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 12)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Y:"
        '
        'txtOffsetX
        '
        Me.txtOffsetX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOffsetX.Location = New System.Drawing.Point(22, 33)
        Me.txtOffsetX.MaxLength = 10
        Me.txtOffsetX.Name = "txtOffsetX"
        Me.txtOffsetX.Size = New System.Drawing.Size(64, 19)
        Me.txtOffsetX.TabIndex = 2
        Me.txtOffsetX.Text = ""
        '
        'CheckBox8
        '
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox8.Location = New System.Drawing.Point(8, -1)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(136, 16)
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.Text = "印刷オフセットを使用(&V)"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "ﾐﾘﾒｰﾄﾙ"
        '
        'chkCenter
        '
        Me.chkCenter.Checked = True
        Me.chkCenter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCenter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCenter.Location = New System.Drawing.Point(24, 14)
        Me.chkCenter.Name = "chkCenter"
        Me.chkCenter.Size = New System.Drawing.Size(103, 18)
        Me.chkCenter.TabIndex = 1
        Me.chkCenter.Text = "印刷の中心(&C)"
        '
        'txtOffsetY
        '
        Me.txtOffsetY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOffsetY.Location = New System.Drawing.Point(150, 33)
        Me.txtOffsetY.MaxLength = 10
        Me.txtOffsetY.Name = "txtOffsetY"
        Me.txtOffsetY.Size = New System.Drawing.Size(64, 19)
        Me.txtOffsetY.TabIndex = 3
        Me.txtOffsetY.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(88, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ﾐﾘﾒｰﾄﾙ"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAutoInput)
        Me.GroupBox4.Controls.Add(Me.cmbAutoInput)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.txtView2)
        Me.GroupBox4.Controls.Add(Me.lblView1)
        Me.GroupBox4.Controls.Add(Me.lblView2)
        Me.GroupBox4.Controls.Add(Me.ComboBox4)
        Me.GroupBox4.Controls.Add(Me.txtView4)
        Me.GroupBox4.Controls.Add(Me.txtView3)
        Me.GroupBox4.Controls.Add(Me.txtView1)
        Me.GroupBox4.Controls.Add(Me.cmbView)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(344, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(263, 150)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "印刷領域"
        '
        'chkAutoInput
        '
        Me.chkAutoInput.Checked = True
        Me.chkAutoInput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoInput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoInput.Location = New System.Drawing.Point(177, 103)
        Me.chkAutoInput.Name = "chkAutoInput"
        Me.chkAutoInput.Size = New System.Drawing.Size(83, 18)
        Me.chkAutoInput.TabIndex = 5
        Me.chkAutoInput.Text = "自動入力(&P)"
        '
        'cmbAutoInput
        '
        Me.cmbAutoInput.ItemHeight = 12
        Me.cmbAutoInput.Items.AddRange(New Object() {"A0 縦", "A1 縦", "A2 縦", "A3 縦", "A4 縦", "A5 縦", "A0 横", "A1 横", "A2 横", "A3 横", "A4 横", "A5 横", "B0 縦", "B1 縦", "B2 縦", "B3 縦", "B4 縦", "B5 縦", "B0 横", "B1 横", "B2 横", "B3 横", "B4 横", "B5 横"})
        Me.cmbAutoInput.Location = New System.Drawing.Point(178, 122)
        Me.cmbAutoInput.MaxDropDownItems = 20
        Me.cmbAutoInput.Name = "cmbAutoInput"
        Me.cmbAutoInput.Size = New System.Drawing.Size(78, 20)
        Me.cmbAutoInput.TabIndex = 6
        Me.cmbAutoInput.Text = "A4 縦"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(121, 131)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(14, 12)
        Me.Label31.TabIndex = 16
        Me.Label31.Text = "→"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(141, 131)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 12)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "+X"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(99, 113)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 10)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "↑"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(96, 95)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 12)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "+Y"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(171, 78)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 12)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Y:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(171, 54)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(14, 12)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "X:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 126)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(14, 12)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Y:"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 105)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 12)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "X:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(117, 63)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 67)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'txtView2
        '
        Me.txtView2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtView2.Location = New System.Drawing.Point(185, 52)
        Me.txtView2.Name = "txtView2"
        Me.txtView2.Size = New System.Drawing.Size(70, 19)
        Me.txtView2.TabIndex = 3
        Me.txtView2.Text = "210"
        Me.txtView2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblView1
        '
        Me.lblView1.Location = New System.Drawing.Point(22, 84)
        Me.lblView1.Name = "lblView1"
        Me.lblView1.Size = New System.Drawing.Size(70, 16)
        Me.lblView1.TabIndex = 5
        Me.lblView1.Text = "左下コーナー"
        '
        'lblView2
        '
        Me.lblView2.Location = New System.Drawing.Point(184, 36)
        Me.lblView2.Name = "lblView2"
        Me.lblView2.Size = New System.Drawing.Size(70, 16)
        Me.lblView2.TabIndex = 6
        Me.lblView2.Text = "右上コーナー"
        '
        'ComboBox4
        '
        Me.ComboBox4.Items.AddRange(New Object() {"---", "表示画面", "オブジェクト範囲", "図面範囲", "ビュー", "窓"})
        Me.ComboBox4.Location = New System.Drawing.Point(10, 14)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(236, 20)
        Me.ComboBox4.TabIndex = 0
        Me.ComboBox4.Text = "オブジェクト範囲"
        '
        'txtView4
        '
        Me.txtView4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtView4.Location = New System.Drawing.Point(185, 74)
        Me.txtView4.Name = "txtView4"
        Me.txtView4.Size = New System.Drawing.Size(70, 19)
        Me.txtView4.TabIndex = 4
        Me.txtView4.Text = "297"
        Me.txtView4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtView3
        '
        Me.txtView3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtView3.Location = New System.Drawing.Point(21, 122)
        Me.txtView3.Name = "txtView3"
        Me.txtView3.Size = New System.Drawing.Size(70, 19)
        Me.txtView3.TabIndex = 2
        Me.txtView3.Text = "0"
        Me.txtView3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtView1
        '
        Me.txtView1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtView1.Location = New System.Drawing.Point(21, 100)
        Me.txtView1.Name = "txtView1"
        Me.txtView1.Size = New System.Drawing.Size(70, 19)
        Me.txtView1.TabIndex = 1
        Me.txtView1.Text = "0"
        Me.txtView1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbView
        '
        Me.cmbView.Location = New System.Drawing.Point(124, 42)
        Me.cmbView.MaxDropDownItems = 25
        Me.cmbView.Name = "cmbView"
        Me.cmbView.Size = New System.Drawing.Size(12, 20)
        Me.cmbView.TabIndex = 7
        Me.cmbView.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(238, 64)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "※"
        Me.Label8.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdPaper)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(7, 88)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(330, 40)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "用紙サイズ"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownWidth = 226
        Me.ComboBox3.Location = New System.Drawing.Point(62, 14)
        Me.ComboBox3.MaxDropDownItems = 30
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(250, 20)
        Me.ComboBox3.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(7, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 40)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = ""
        Me.GroupBox2.Text = "スタイルテーブル"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "名前(&T)"
        '
        'ComboBox2
        '
        Me.ComboBox2.ItemHeight = 12
        Me.ComboBox2.Items.AddRange(New Object() {"---", "None"})
        Me.ComboBox2.Location = New System.Drawing.Point(62, 14)
        Me.ComboBox2.MaxDropDownItems = 25
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(250, 20)
        Me.ComboBox2.TabIndex = 1
        Me.ComboBox2.Text = "None"
        '
        'tabScript2
        '
        Me.tabScript2.Controls.Add(Me.Panel7)
        Me.tabScript2.Controls.Add(Me.Panel6)
        Me.tabScript2.Controls.Add(Me.Panel5)
        Me.tabScript2.Controls.Add(Me.Panel4)
        Me.tabScript2.Location = New System.Drawing.Point(4, 21)
        Me.tabScript2.Name = "tabScript2"
        Me.tabScript2.Size = New System.Drawing.Size(616, 345)
        Me.tabScript2.TabIndex = 3
        Me.tabScript2.Text = "その他スクリプト設定 1"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.GroupBox25)
        Me.Panel7.Location = New System.Drawing.Point(0, 266)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(614, 75)
        Me.Panel7.TabIndex = 3
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.chkBigSmallFile)
        Me.GroupBox25.Controls.Add(Me.Label34)
        Me.GroupBox25.Controls.Add(Me.cmbFile2)
        Me.GroupBox25.Controls.Add(Me.Label33)
        Me.GroupBox25.Controls.Add(Me.cmbFile1)
        Me.GroupBox25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox25.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(600, 67)
        Me.GroupBox25.TabIndex = 1
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "ファイル名変更設定"
        '
        'chkBigSmallFile
        '
        Me.chkBigSmallFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBigSmallFile.Location = New System.Drawing.Point(427, 36)
        Me.chkBigSmallFile.Name = "chkBigSmallFile"
        Me.chkBigSmallFile.Size = New System.Drawing.Size(150, 16)
        Me.chkBigSmallFile.TabIndex = 10
        Me.chkBigSmallFile.Text = "大文字と小文字を区別(&D)"
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(220, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(160, 16)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "ファイル名を置換する文字列(&P):"
        '
        'cmbFile2
        '
        Me.cmbFile2.ItemHeight = 12
        Me.cmbFile2.Location = New System.Drawing.Point(218, 35)
        Me.cmbFile2.MaxDropDownItems = 25
        Me.cmbFile2.Name = "cmbFile2"
        Me.cmbFile2.Size = New System.Drawing.Size(190, 20)
        Me.cmbFile2.TabIndex = 8
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(16, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(160, 16)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "ファイル名を変更する文字列(&F):"
        '
        'cmbFile1
        '
        Me.cmbFile1.ItemHeight = 12
        Me.cmbFile1.Location = New System.Drawing.Point(14, 35)
        Me.cmbFile1.MaxDropDownItems = 25
        Me.cmbFile1.Name = "cmbFile1"
        Me.cmbFile1.Size = New System.Drawing.Size(190, 20)
        Me.cmbFile1.TabIndex = 6
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox19)
        Me.Panel6.Location = New System.Drawing.Point(0, 102)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(614, 165)
        Me.Panel6.TabIndex = 2
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label35)
        Me.GroupBox19.Controls.Add(Me.GroupBox21)
        Me.GroupBox19.Controls.Add(Me.GroupBox20)
        Me.GroupBox19.Controls.Add(Me.chkWord)
        Me.GroupBox19.Controls.Add(Me.chkBigSmall)
        Me.GroupBox19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox19.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(600, 160)
        Me.GroupBox19.TabIndex = 2
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "テキスト置換設定"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(442, 98)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(143, 48)
        Me.Label35.TabIndex = 18
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.cmbTextReplace4)
        Me.GroupBox21.Controls.Add(Me.cmbTextReplace3)
        Me.GroupBox21.Controls.Add(Me.Label16)
        Me.GroupBox21.Controls.Add(Me.Label18)
        Me.GroupBox21.Controls.Add(Me.chkTextREP2)
        Me.GroupBox21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox21.Location = New System.Drawing.Point(12, 86)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(408, 66)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Tag = ""
        '
        'cmbTextReplace4
        '
        Me.cmbTextReplace4.Location = New System.Drawing.Point(138, 36)
        Me.cmbTextReplace4.MaxDropDownItems = 25
        Me.cmbTextReplace4.Name = "cmbTextReplace4"
        Me.cmbTextReplace4.Size = New System.Drawing.Size(256, 20)
        Me.cmbTextReplace4.TabIndex = 16
        '
        'cmbTextReplace3
        '
        Me.cmbTextReplace3.Location = New System.Drawing.Point(138, 14)
        Me.cmbTextReplace3.MaxDropDownItems = 25
        Me.cmbTextReplace3.Name = "cmbTextReplace3"
        Me.cmbTextReplace3.Size = New System.Drawing.Size(256, 20)
        Me.cmbTextReplace3.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(13, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 16)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "置換する文字列2(&S):"
        '
        'Label18
        '
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Location = New System.Drawing.Point(13, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 16)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "検索する文字列2(&O):"
        '
        'chkTextREP2
        '
        Me.chkTextREP2.Checked = True
        Me.chkTextREP2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTextREP2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTextREP2.Location = New System.Drawing.Point(8, 0)
        Me.chkTextREP2.Name = "chkTextREP2"
        Me.chkTextREP2.Size = New System.Drawing.Size(104, 16)
        Me.chkTextREP2.TabIndex = 2
        Me.chkTextREP2.Text = "文字列置換2(&G)"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.cmbTextReplace2)
        Me.GroupBox20.Controls.Add(Me.cmbTextReplace1)
        Me.GroupBox20.Controls.Add(Me.Label15)
        Me.GroupBox20.Controls.Add(Me.Label13)
        Me.GroupBox20.Controls.Add(Me.chkTextREP1)
        Me.GroupBox20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox20.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(408, 66)
        Me.GroupBox20.TabIndex = 1
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Tag = ""
        '
        'cmbTextReplace2
        '
        Me.cmbTextReplace2.Location = New System.Drawing.Point(138, 38)
        Me.cmbTextReplace2.MaxDropDownItems = 25
        Me.cmbTextReplace2.Name = "cmbTextReplace2"
        Me.cmbTextReplace2.Size = New System.Drawing.Size(256, 20)
        Me.cmbTextReplace2.TabIndex = 11
        '
        'cmbTextReplace1
        '
        Me.cmbTextReplace1.Location = New System.Drawing.Point(138, 16)
        Me.cmbTextReplace1.MaxDropDownItems = 25
        Me.cmbTextReplace1.Name = "cmbTextReplace1"
        Me.cmbTextReplace1.Size = New System.Drawing.Size(256, 20)
        Me.cmbTextReplace1.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(13, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 16)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "置換する文字列1(&R):"
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(13, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 16)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "検索する文字列1(&N):"
        '
        'chkTextREP1
        '
        Me.chkTextREP1.Checked = True
        Me.chkTextREP1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTextREP1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTextREP1.Location = New System.Drawing.Point(8, 0)
        Me.chkTextREP1.Name = "chkTextREP1"
        Me.chkTextREP1.Size = New System.Drawing.Size(104, 16)
        Me.chkTextREP1.TabIndex = 0
        Me.chkTextREP1.Text = "文字列置換1(&B)"
        '
        'chkWord
        '
        Me.chkWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkWord.Location = New System.Drawing.Point(438, 40)
        Me.chkWord.Name = "chkWord"
        Me.chkWord.Size = New System.Drawing.Size(88, 16)
        Me.chkWord.TabIndex = 5
        Me.chkWord.Text = "単語単位(&W)"
        '
        'chkBigSmall
        '
        Me.chkBigSmall.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBigSmall.Location = New System.Drawing.Point(438, 20)
        Me.chkBigSmall.Name = "chkBigSmall"
        Me.chkBigSmall.Size = New System.Drawing.Size(152, 16)
        Me.chkBigSmall.TabIndex = 4
        Me.chkBigSmall.Text = "大文字と小文字を区別(&C)"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupBox18)
        Me.Panel5.Location = New System.Drawing.Point(0, 54)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(614, 50)
        Me.Panel5.TabIndex = 1
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label17)
        Me.GroupBox18.Controls.Add(Me.cmbData)
        Me.GroupBox18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox18.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(600, 44)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "ファイルの保存形式変換設定"
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(10, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 16)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "ファイルの保存形式(&V):"
        '
        'cmbData
        '
        Me.cmbData.ItemHeight = 12
        Me.cmbData.Location = New System.Drawing.Point(135, 16)
        Me.cmbData.MaxDropDownItems = 10
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(119, 20)
        Me.cmbData.TabIndex = 6
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox17)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(614, 56)
        Me.Panel4.TabIndex = 0
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.rdoZoom1)
        Me.GroupBox17.Controls.Add(Me.rdoZoom2)
        Me.GroupBox17.Controls.Add(Me.rdoZoom3)
        Me.GroupBox17.Controls.Add(Me.Label14)
        Me.GroupBox17.Controls.Add(Me.Label12)
        Me.GroupBox17.Controls.Add(Me.NumUPTime)
        Me.GroupBox17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox17.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(600, 50)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "スライドショー設定"
        '
        'rdoZoom1
        '
        Me.rdoZoom1.Checked = True
        Me.rdoZoom1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoZoom1.Location = New System.Drawing.Point(194, 13)
        Me.rdoZoom1.Name = "rdoZoom1"
        Me.rdoZoom1.Size = New System.Drawing.Size(120, 16)
        Me.rdoZoom1.TabIndex = 2
        Me.rdoZoom1.TabStop = True
        Me.rdoZoom1.Text = "保存された状態(&H)"
        '
        'rdoZoom2
        '
        Me.rdoZoom2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoZoom2.Location = New System.Drawing.Point(327, 13)
        Me.rdoZoom2.Name = "rdoZoom2"
        Me.rdoZoom2.Size = New System.Drawing.Size(112, 16)
        Me.rdoZoom2.TabIndex = 3
        Me.rdoZoom2.Text = "図面全体(&A)"
        '
        'rdoZoom3
        '
        Me.rdoZoom3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoZoom3.Location = New System.Drawing.Point(327, 29)
        Me.rdoZoom3.Name = "rdoZoom3"
        Me.rdoZoom3.Size = New System.Drawing.Size(120, 16)
        Me.rdoZoom3.TabIndex = 4
        Me.rdoZoom3.Text = "オブジェクト範囲(&E)"
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(142, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 14)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "/SEC"
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(10, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "表示間隔(&T):"
        '
        'NumUPTime
        '
        Me.NumUPTime.BackColor = System.Drawing.SystemColors.Window
        Me.NumUPTime.DecimalPlaces = 1
        Me.NumUPTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.NumUPTime.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumUPTime.Location = New System.Drawing.Point(81, 18)
        Me.NumUPTime.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.NumUPTime.Name = "NumUPTime"
        Me.NumUPTime.Size = New System.Drawing.Size(56, 19)
        Me.NumUPTime.TabIndex = 1
        Me.NumUPTime.Value = New Decimal(New Integer() {30, 0, 0, 65536})
        '
        'tabScript3
        '
        Me.tabScript3.Controls.Add(Me.Panel8)
        Me.tabScript3.Controls.Add(Me.Panel2)
        Me.tabScript3.Location = New System.Drawing.Point(4, 21)
        Me.tabScript3.Name = "tabScript3"
        Me.tabScript3.Size = New System.Drawing.Size(616, 345)
        Me.tabScript3.TabIndex = 4
        Me.tabScript3.Text = "その他スクリプト設定 2"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.GroupBox26)
        Me.Panel8.Location = New System.Drawing.Point(0, 106)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(614, 238)
        Me.Panel8.TabIndex = 5
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.ComboBox24)
        Me.GroupBox26.Controls.Add(Me.ComboBox23)
        Me.GroupBox26.Controls.Add(Me.CheckBox40)
        Me.GroupBox26.Controls.Add(Me.ComboBox22)
        Me.GroupBox26.Controls.Add(Me.ComboBox21)
        Me.GroupBox26.Controls.Add(Me.CheckBox42)
        Me.GroupBox26.Controls.Add(Me.CheckBox41)
        Me.GroupBox26.Controls.Add(Me.RadioButton24)
        Me.GroupBox26.Controls.Add(Me.RadioButton23)
        Me.GroupBox26.Controls.Add(Me.GroupBox29)
        Me.GroupBox26.Controls.Add(Me.GroupBox28)
        Me.GroupBox26.Controls.Add(Me.ComboBox11)
        Me.GroupBox26.Controls.Add(Me.Label46)
        Me.GroupBox26.Controls.Add(Me.ComboBox10)
        Me.GroupBox26.Controls.Add(Me.ComboBox9)
        Me.GroupBox26.Controls.Add(Me.Label45)
        Me.GroupBox26.Controls.Add(Me.ComboBox7)
        Me.GroupBox26.Controls.Add(Me.ComboBox6)
        Me.GroupBox26.Controls.Add(Me.Label38)
        Me.GroupBox26.Controls.Add(Me.Label37)
        Me.GroupBox26.Controls.Add(Me.Label36)
        Me.GroupBox26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox26.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(600, 227)
        Me.GroupBox26.TabIndex = 1
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "加算(インクリメンタル)スクリプトファイル設定"
        '
        'ComboBox24
        '
        Me.ComboBox24.ItemHeight = 12
        Me.ComboBox24.Location = New System.Drawing.Point(495, 153)
        Me.ComboBox24.MaxDropDownItems = 10
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox24.TabIndex = 14
        Me.ComboBox24.Text = "0"
        '
        'ComboBox23
        '
        Me.ComboBox23.ItemHeight = 12
        Me.ComboBox23.Location = New System.Drawing.Point(397, 153)
        Me.ComboBox23.MaxDropDownItems = 10
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox23.TabIndex = 13
        Me.ComboBox23.Text = "100"
        '
        'CheckBox40
        '
        Me.CheckBox40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox40.Location = New System.Drawing.Point(14, 113)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(146, 16)
        Me.CheckBox40.TabIndex = 4
        Me.CheckBox40.Text = "オブジェクトを削除する(&O)"
        '
        'ComboBox22
        '
        Me.ComboBox22.ItemHeight = 12
        Me.ComboBox22.Location = New System.Drawing.Point(287, 153)
        Me.ComboBox22.MaxDropDownItems = 10
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox22.TabIndex = 11
        Me.ComboBox22.Text = "0"
        '
        'ComboBox21
        '
        Me.ComboBox21.ItemHeight = 12
        Me.ComboBox21.Location = New System.Drawing.Point(189, 153)
        Me.ComboBox21.MaxDropDownItems = 10
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(90, 20)
        Me.ComboBox21.TabIndex = 10
        Me.ComboBox21.Text = "0"
        '
        'CheckBox42
        '
        Me.CheckBox42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox42.Location = New System.Drawing.Point(14, 181)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(137, 16)
        Me.CheckBox42.TabIndex = 7
        Me.CheckBox42.Text = "位置合わせオプション(&J)"
        '
        'CheckBox41
        '
        Me.CheckBox41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox41.Location = New System.Drawing.Point(14, 136)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(104, 16)
        Me.CheckBox41.TabIndex = 5
        Me.CheckBox41.Text = "文字スタイル(&S)"
        '
        'RadioButton24
        '
        Me.RadioButton24.Checked = True
        Me.RadioButton24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton24.Location = New System.Drawing.Point(20, 14)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(72, 16)
        Me.RadioButton24.TabIndex = 0
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = "テキスト(&T)"
        '
        'RadioButton23
        '
        Me.RadioButton23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton23.Location = New System.Drawing.Point(229, 14)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(102, 16)
        Me.RadioButton23.TabIndex = 2
        Me.RadioButton23.Text = "マルチテキスト(&M)"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.ComboBox16)
        Me.GroupBox29.Controls.Add(Me.ComboBox13)
        Me.GroupBox29.Controls.Add(Me.Label48)
        Me.GroupBox29.Controls.Add(Me.ComboBox15)
        Me.GroupBox29.Controls.Add(Me.ComboBox14)
        Me.GroupBox29.Controls.Add(Me.CheckBox44)
        Me.GroupBox29.Controls.Add(Me.CheckBox46)
        Me.GroupBox29.Controls.Add(Me.CheckBox45)
        Me.GroupBox29.Controls.Add(Me.Label47)
        Me.GroupBox29.Controls.Add(Me.RadioButton42)
        Me.GroupBox29.Controls.Add(Me.RadioButton41)
        Me.GroupBox29.Controls.Add(Me.CheckBox43)
        Me.GroupBox29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox29.Location = New System.Drawing.Point(221, 14)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(366, 90)
        Me.GroupBox29.TabIndex = 3
        Me.GroupBox29.TabStop = False
        '
        'ComboBox16
        '
        Me.ComboBox16.Enabled = False
        Me.ComboBox16.ItemHeight = 12
        Me.ComboBox16.Location = New System.Drawing.Point(276, 62)
        Me.ComboBox16.MaxDropDownItems = 10
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(75, 20)
        Me.ComboBox16.TabIndex = 10
        Me.ComboBox16.Text = "0"
        '
        'ComboBox13
        '
        Me.ComboBox13.Enabled = False
        Me.ComboBox13.ItemHeight = 12
        Me.ComboBox13.Location = New System.Drawing.Point(85, 60)
        Me.ComboBox13.MaxDropDownItems = 10
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(67, 20)
        Me.ComboBox13.TabIndex = 4
        Me.ComboBox13.Text = "1"
        '
        'Label48
        '
        Me.Label48.Enabled = False
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Location = New System.Drawing.Point(155, 63)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(10, 15)
        Me.Label48.TabIndex = 13
        Me.Label48.Text = "X"
        '
        'ComboBox15
        '
        Me.ComboBox15.Enabled = False
        Me.ComboBox15.ItemHeight = 12
        Me.ComboBox15.Location = New System.Drawing.Point(259, 38)
        Me.ComboBox15.MaxDropDownItems = 10
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(92, 20)
        Me.ComboBox15.TabIndex = 8
        Me.ComboBox15.Text = "0"
        '
        'ComboBox14
        '
        Me.ComboBox14.Enabled = False
        Me.ComboBox14.ItemHeight = 12
        Me.ComboBox14.Location = New System.Drawing.Point(259, 14)
        Me.ComboBox14.MaxDropDownItems = 10
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(92, 20)
        Me.ComboBox14.TabIndex = 6
        Me.ComboBox14.Text = "2.5"
        '
        'CheckBox44
        '
        Me.CheckBox44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox44.Location = New System.Drawing.Point(183, 16)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(58, 16)
        Me.CheckBox44.TabIndex = 5
        Me.CheckBox44.Text = "高さ(&H):"
        '
        'CheckBox46
        '
        Me.CheckBox46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox46.Location = New System.Drawing.Point(183, 64)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(88, 16)
        Me.CheckBox46.TabIndex = 9
        Me.CheckBox46.Text = "回転角度(&R):"
        '
        'CheckBox45
        '
        Me.CheckBox45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox45.Location = New System.Drawing.Point(183, 40)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(58, 16)
        Me.CheckBox45.TabIndex = 7
        Me.CheckBox45.Text = "幅(&W):"
        '
        'Label47
        '
        Me.Label47.Enabled = False
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Location = New System.Drawing.Point(12, 63)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(72, 15)
        Me.Label47.TabIndex = 3
        Me.Label47.Text = "行間係数(&B):"
        '
        'RadioButton42
        '
        Me.RadioButton42.Enabled = False
        Me.RadioButton42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton42.Location = New System.Drawing.Point(97, 39)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton42.TabIndex = 2
        Me.RadioButton42.Text = "固定(&E)"
        '
        'RadioButton41
        '
        Me.RadioButton41.Checked = True
        Me.RadioButton41.Enabled = False
        Me.RadioButton41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton41.Location = New System.Drawing.Point(12, 39)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(66, 16)
        Me.RadioButton41.TabIndex = 1
        Me.RadioButton41.TabStop = True
        Me.RadioButton41.Text = "最小(&A)"
        '
        'CheckBox43
        '
        Me.CheckBox43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox43.Location = New System.Drawing.Point(8, 19)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox43.TabIndex = 0
        Me.CheckBox43.Text = "行間隔(&L)"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.ComboBox12)
        Me.GroupBox28.Controls.Add(Me.Label40)
        Me.GroupBox28.Controls.Add(Me.Label44)
        Me.GroupBox28.Controls.Add(Me.ComboBox8)
        Me.GroupBox28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox28.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(200, 90)
        Me.GroupBox28.TabIndex = 1
        Me.GroupBox28.TabStop = False
        '
        'ComboBox12
        '
        Me.ComboBox12.ItemHeight = 12
        Me.ComboBox12.Location = New System.Drawing.Point(111, 54)
        Me.ComboBox12.MaxDropDownItems = 10
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(75, 20)
        Me.ComboBox12.TabIndex = 3
        Me.ComboBox12.Text = "0"
        '
        'Label40
        '
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Location = New System.Drawing.Point(12, 57)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 16)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "文字列の角度(&R):"
        '
        'Label44
        '
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(12, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(78, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "文字の高さ(&H):"
        '
        'ComboBox8
        '
        Me.ComboBox8.ItemHeight = 12
        Me.ComboBox8.Location = New System.Drawing.Point(94, 22)
        Me.ComboBox8.MaxDropDownItems = 10
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(92, 20)
        Me.ComboBox8.TabIndex = 1
        Me.ComboBox8.Text = "2.5"
        '
        'ComboBox11
        '
        Me.ComboBox11.ItemHeight = 12
        Me.ComboBox11.Location = New System.Drawing.Point(465, 198)
        Me.ComboBox11.MaxDropDownItems = 10
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox11.TabIndex = 20
        '
        'Label46
        '
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Location = New System.Drawing.Point(397, 137)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(163, 12)
        Me.Label46.TabIndex = 12
        Me.Label46.Text = "もう一方のコーナー又は終点(&2)"
        '
        'ComboBox10
        '
        Me.ComboBox10.ItemHeight = 12
        Me.ComboBox10.Location = New System.Drawing.Point(327, 198)
        Me.ComboBox10.MaxDropDownItems = 10
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox10.TabIndex = 18
        Me.ComboBox10.Text = "001"
        '
        'ComboBox9
        '
        Me.ComboBox9.ItemHeight = 12
        Me.ComboBox9.Location = New System.Drawing.Point(189, 198)
        Me.ComboBox9.MaxDropDownItems = 10
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox9.TabIndex = 16
        '
        'Label45
        '
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Location = New System.Drawing.Point(189, 137)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(163, 12)
        Me.Label45.TabIndex = 9
        Me.Label45.Text = "最初のコーナー又は始点(&1)"
        '
        'ComboBox7
        '
        Me.ComboBox7.Enabled = False
        Me.ComboBox7.ItemHeight = 12
        Me.ComboBox7.Location = New System.Drawing.Point(28, 198)
        Me.ComboBox7.MaxDropDownItems = 13
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox7.TabIndex = 8
        '
        'ComboBox6
        '
        Me.ComboBox6.Enabled = False
        Me.ComboBox6.ItemHeight = 12
        Me.ComboBox6.Location = New System.Drawing.Point(28, 153)
        Me.ComboBox6.MaxDropDownItems = 10
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox6.TabIndex = 6
        Me.ComboBox6.Text = "Standard"
        '
        'Label38
        '
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Location = New System.Drawing.Point(465, 183)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(110, 12)
        Me.Label38.TabIndex = 19
        Me.Label38.Text = "後に付加する文字(&V)"
        '
        'Label37
        '
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label37.Location = New System.Drawing.Point(327, 183)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(64, 12)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "基準数字(&I)"
        '
        'Label36
        '
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(189, 183)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(110, 12)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "前に付加する文字(&F)"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(614, 106)
        Me.Panel2.TabIndex = 4
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox16)
        Me.GroupBox5.Controls.Add(Me.GroupBox27)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(600, 102)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ファイルサイズ縮小設定"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.cmbLyDel)
        Me.GroupBox16.Controls.Add(Me.Label19)
        Me.GroupBox16.Controls.Add(Me.CheckBox30)
        Me.GroupBox16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox16.Location = New System.Drawing.Point(422, 16)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(166, 76)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Tag = ""
        '
        'cmbLyDel
        '
        Me.cmbLyDel.Enabled = False
        Me.cmbLyDel.ItemHeight = 12
        Me.cmbLyDel.Location = New System.Drawing.Point(80, 48)
        Me.cmbLyDel.MaxDropDownItems = 10
        Me.cmbLyDel.Name = "cmbLyDel"
        Me.cmbLyDel.Size = New System.Drawing.Size(67, 20)
        Me.cmbLyDel.TabIndex = 5
        Me.cmbLyDel.Text = "3"
        '
        'Label19
        '
        Me.Label19.Enabled = False
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(12, 27)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "削除コマンドの実行回数(&C)"
        '
        'CheckBox30
        '
        Me.CheckBox30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox30.Location = New System.Drawing.Point(8, 0)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(113, 16)
        Me.CheckBox30.TabIndex = 0
        Me.CheckBox30.Text = "レイアウトを削除(&Y)"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.CheckBox28)
        Me.GroupBox27.Controls.Add(Me.CheckBox27)
        Me.GroupBox27.Controls.Add(Me.CheckBox26)
        Me.GroupBox27.Controls.Add(Me.CheckBox25)
        Me.GroupBox27.Controls.Add(Me.CheckBox24)
        Me.GroupBox27.Controls.Add(Me.CheckBox23)
        Me.GroupBox27.Controls.Add(Me.CheckBox22)
        Me.GroupBox27.Controls.Add(Me.CheckBox21)
        Me.GroupBox27.Controls.Add(Me.CheckBox20)
        Me.GroupBox27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox27.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(400, 76)
        Me.GroupBox27.TabIndex = 0
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Tag = ""
        '
        'CheckBox28
        '
        Me.CheckBox28.Enabled = False
        Me.CheckBox28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox28.Location = New System.Drawing.Point(256, 37)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(132, 16)
        Me.CheckBox28.TabIndex = 8
        Me.CheckBox28.Text = "マルチライン スタイル(&N)"
        '
        'CheckBox27
        '
        Me.CheckBox27.Enabled = False
        Me.CheckBox27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox27.Location = New System.Drawing.Point(256, 20)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox27.TabIndex = 7
        Me.CheckBox27.Text = "文字スタイル(&F)"
        '
        'CheckBox26
        '
        Me.CheckBox26.Enabled = False
        Me.CheckBox26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox26.Location = New System.Drawing.Point(138, 54)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox26.TabIndex = 6
        Me.CheckBox26.Text = "シェイプ(&S)"
        '
        'CheckBox25
        '
        Me.CheckBox25.Enabled = False
        Me.CheckBox25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox25.Location = New System.Drawing.Point(138, 37)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox25.TabIndex = 5
        Me.CheckBox25.Text = "印刷スタイル(&P)"
        '
        'CheckBox24
        '
        Me.CheckBox24.Enabled = False
        Me.CheckBox24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox24.Location = New System.Drawing.Point(138, 20)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox24.TabIndex = 4
        Me.CheckBox24.Text = "線種(&U)"
        '
        'CheckBox23
        '
        Me.CheckBox23.Enabled = False
        Me.CheckBox23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox23.Location = New System.Drawing.Point(18, 54)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox23.TabIndex = 3
        Me.CheckBox23.Text = "画層(&L)"
        '
        'CheckBox22
        '
        Me.CheckBox22.Enabled = False
        Me.CheckBox22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox22.Location = New System.Drawing.Point(18, 37)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox22.TabIndex = 2
        Me.CheckBox22.Text = "寸法スタイル(&U)"
        '
        'CheckBox21
        '
        Me.CheckBox21.Enabled = False
        Me.CheckBox21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox21.Location = New System.Drawing.Point(18, 20)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox21.TabIndex = 1
        Me.CheckBox21.Text = "ブロック(&B)"
        '
        'CheckBox20
        '
        Me.CheckBox20.Checked = True
        Me.CheckBox20.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox20.Location = New System.Drawing.Point(8, 0)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(114, 16)
        Me.CheckBox20.TabIndex = 0
        Me.CheckBox20.Text = "名前削除すべて(&A)"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnChange
        '
        Me.btnChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChange.Location = New System.Drawing.Point(40, 384)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(120, 22)
        Me.btnChange.TabIndex = 30
        Me.btnChange.Text = "印刷オプション切替"
        Me.ToolTip1.SetToolTip(Me.btnChange, "印刷オプションを[Model] 用 と [レイアウト] 用に切り替えます")
        Me.btnChange.Visible = False
        '
        'OptionForm
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(634, 413)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabControl1.ResumeLayout(False)
        Me.tabCommon1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.grpAutoCAD.ResumeLayout(False)
        Me.tabScript1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabScript2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        CType(Me.NumUPTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabScript3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
