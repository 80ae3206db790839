' Declares the option dialog form's fixed help and message texts and the fields that hold its
' Windows Forms controls; no behaviour is defined here. The Const strings are Japanese guidance on
' print settings, script behaviour, view zoom and slide-show timing, plus one warning about
' running on this computer. The two String fields start as Nothing until assigned. Every control
' field is Friend WithEvents, so handlers can attach with Handles clauses and stay attached to
' whatever control the field holds.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Partial Public Class OptionForm : Inherits System.Windows.Forms.Form


#Region "エラープロバイダーメッセージ等"
    ''' <summary>
    ''' Says that choosing &lt;---&gt; falls back to the drawing file's own setting, and that a
    ''' script run on a machine lacking that setting stops. Every text in this region is a
    ''' compile-time Const, so any concatenation added to one must remain a constant expression;
    ''' ControlChars.CrLf qualifies because it is itself a Const.
    ''' </summary>
    Const STR_HLP_REQ1 As String = "<--->にした場合、図面ファイルの設定になります。スクリプトファイルを実行するパソコンの環境にない場合スクリプトファイルは止まってしまいます。"
    ''' <summary>
    ''' Says that clearing the check box hands the value back to the drawing file's setting, the
    ''' same fallback that STR_HLP_REQ1 describes for &lt;---&gt;.
    ''' </summary>
    Const STR_HLP_REQ2 As String = "チェックボックスをはずすと、図面ファイルの設定になります。"
    Const STR_HLP_GRP1 As String = "利用可能なシステム プリンタと(*.pc3) ファイル名が表示されます。"
    Const STR_HLP_GRP2 As String = "現在使用可能な印刷スタイル テーブルをリストします。"
    Const STR_HLP_GRP3 As String = "選択した出力デバイスで、利用可能な用紙サイズを一覧表示します。"
    ''' <summary>
    ''' STR_HLP_GRP41 to GRP43 refine this plot-area text: GRP41 says the view option is unavailable
    ''' when the drawing has no saved views, and GRP42 and GRP43 ask for the lower-left and
    ''' upper-right corner coordinates.
    ''' </summary>
    Const STR_HLP_GRP4 As String = "印刷する図面の領域を指定します。"
    Const STR_HLP_GRP41 As String = "図面に登録されたビューが存在しない場合は、このオプションは使用できません"
    Const STR_HLP_GRP42 As String = "印刷する領域の左下のコーナーの座標値を入力します。"
    Const STR_HLP_GRP43 As String = "印刷する領域の右上のコーナーの座標値を入力します。"
    ''' <summary>
    ''' The text tells the user that both positive and negative X and Y offsets are accepted for
    ''' shifting geometry on the paper.
    ''' </summary>
    Const STR_HLP_GRP6 As String = "[X]および[Y]のオフセット ボックスに正または負の値を入力することで、用紙上でジオメトリをオフセットすることができます。"
    Const STR_HLP_GRP7 As String = "出力単位に対する作図単位の相対的なサイズをコントロールします。"
    ''' <summary>
    ''' Tells the user that whichever localized model-tab spelling their CAD version shows, entering
    ''' &lt;Model&gt; works, and that any other value is taken as a layout name; the embedded CrLf
    ''' breaks the message onto two lines.
    ''' </summary>
    Const STR_HLP_GRP8 As String = "AutoCADのバージョンによって、＜Model＞、< ﾓﾃﾞﾙ > " & ControlChars.CrLf & " ＜モデル＞とあるが、すべて<Model>でOKです。その他レイアウト名を入力してください。"
    ''' <summary>
    ''' GRP100 to GRP102 describe three outcomes: closing the drawing without changing settings,
    ''' printing and also overwriting the saved settings, and overwriting the settings without
    ''' printing.
    ''' </summary>
    Const STR_HLP_GRP100 As String = "チェックをはずすと、設定を変更せずに図面を閉じます。"
    Const STR_HLP_GRP101 As String = "印刷もして設定を上書き保存したい場合に選択してください。"
    Const STR_HLP_GRP102 As String = "印刷せず図面に設定を上書き保存したい場合に選択してください。"
    Const STR_HLP_GRP11 As String = "出力単位を指定します。"
    Const STR_HLP_GRP12 As String = "上下が逆になるように図面の向きを設定します。"
    Const STR_HLP_GRP13 As String = "用紙の短辺がページの上部となるようにする場合<縦>を選択してください。"
    Const STR_HLP_GRP14 As String = "オブジェクトや画層に割り当てた線の太さを印刷に反映するかどうかを指定します。"
    Const STR_HLP_GRP15 As String = "ビューの印刷方法を指定します。"
    ''' <summary>
    ''' Tells the user that installed CAD versions are added to a combo box and that one must be
    ''' picked when several exist; the two CrLf pieces wrap the text onto three lines.
    ''' </summary>
    Const STR_HLP_GRP_AUTO_CAD As String = "インストールされているAutoCADがコンボックスに" & ControlChars.CrLf & "追加されます。AutoCADが、複数存在する場合" & ControlChars.CrLf & "どれか一つ選んでください。"
    Const STR_HLP_CHKQUIT As String = "スクリプト実行後にAutoCADを閉じる場合に" & ControlChars.CrLf & "選択します。"
    ''' <summary>
    ''' Per the text, the slide-show interval moves in 0.5-second steps per file up to 32 seconds,
    ''' which gives 64 steps above zero (32 / 0.5).
    ''' </summary>
    Const STR_HLP_NUMUPTIME As String = "スライドショーを表示する、間隔を設定します。" & ControlChars.CrLf & "ファイル1枚につき0.5秒単位で、32秒まで設定できます。"
    Const STR_HLP_CHECKBOX6 As String = "スクリプトファイル実行時の最初にメッセージを" & ControlChars.CrLf & "表示することができます。"
    ''' <summary>
    ''' The trailing underscores continue this one constant over three source lines; the text caps
    ''' input at 30 characters and names [Date] and [Time] as placeholders for today's date and the
    ''' current time.
    ''' </summary>
    Const STR_HLP_TXTROGO As String = "30文字以内で入力してください。" & ControlChars.CrLf & _
    "[Date]と入力すると今日の日付が入ります。" & ControlChars.CrLf & _
        "[Time]と入力すると現在の時間が入ります。"
    ''' <summary>
    ''' The three zoom texts describe showing the drawing as it was saved, fitting the whole drawing
    ''' into the current viewport, and enlarging it to the largest size the drawing area allows.
    ''' </summary>
    Const STR_HLP_rdoZoom1 As String = "保存された状態で表示されます。"
    Const STR_HLP_rdoZoom2 As String = "図面全体が現在のビューポートに表示されます。"
    Const STR_HLP_rdoZoom3 As String = "作図領域に収まる最大限のサイズで表示されます。"
    Const STR_HLP_GRP9 As String = "スクリプトファイルの仕様を決定します。"
    ''' <summary>
    ''' Generic text stating that no help topic exists for the item.
    ''' </summary>
    Const STR_HLP_ALL As String = "この項目に対するヘルプトピックはありません。"
    ''' <summary>
    ''' Warning text saying that running on this computer may raise an error.
    ''' </summary>
    Const STR_ERRMSG_1 As String = "このコンピュータで実行する場合にエラーが出る可能性があります。"
#End Region

    ''' <summary>
    ''' Class-level Dim declares a Private field, so sDefaultAutoCAD and sDefaultPro are reachable
    ''' only from inside OptionForm and hold Nothing until assigned.
    ''' </summary>
    Dim sDefaultAutoCAD As String
    Dim sDefaultPro As String
#Region "フォームデザイナー項目"
    ''' <summary>
    ''' Designer-style IContainer; components added to a Container are disposed together with that
    ''' container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets a method subscribe through Handles Button1.Click, and assigning a new Button
    ''' to the field moves that subscription to the new instance.
    ''' </summary>
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    ''' <summary>
    ''' PrintDocument raises PrintPage for each page once Print is called; WithEvents lets a handler
    ''' draw those pages through a Handles clause.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' HelpProvider attaches per-control help strings that are shown when the user presses F1 while
    ''' that control has focus.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents CheckBox0 As CheckBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Plain TextBoxes only return strings, so any numeric reading of txtMeasure1, txtMeasure2,
    ''' txtOffsetX or txtOffsetY needs explicit parsing that copes with empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtMeasure1 As TextBox
    Friend WithEvents txtMeasure2 As TextBox
    Friend WithEvents chkFit As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtOffsetX As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkCenter As System.Windows.Forms.CheckBox
    Friend WithEvents txtOffsetY As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtView2 As System.Windows.Forms.TextBox
    Friend WithEvents lblView1 As System.Windows.Forms.Label
    Friend WithEvents lblView2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtView4 As System.Windows.Forms.TextBox
    Friend WithEvents txtView3 As System.Windows.Forms.TextBox
    Friend WithEvents txtView1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbView As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ErrorProvider shows an icon beside any control whose SetError text is non-empty; setting an
    ''' empty string removes the icon again.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpAutoCAD As System.Windows.Forms.GroupBox
    Friend WithEvents tabScript1 As System.Windows.Forms.TabPage
    Friend WithEvents tabCommon1 As System.Windows.Forms.TabPage
    Friend WithEvents tabScript2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown keeps a Decimal Value clamped between its Minimum and Maximum and changes it
    ''' by Increment on each arrow press.
    ''' </summary>
    Friend WithEvents NumUPTime As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Radio buttons with AutoCheck on, their default, uncheck their siblings inside the same
    ''' parent container, so each container holds at most one checked button.
    ''' </summary>
    Friend WithEvents rdoZoom3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoZoom1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoZoom2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox's Text and SelectedItem can differ when its DropDownStyle lets the user type,
    ''' since typed text need not match any list item.
    ''' </summary>
    Friend WithEvents cmbData As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWord As System.Windows.Forms.CheckBox
    Friend WithEvents chkBigSmall As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTextReplace2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTextReplace1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unlike radio buttons, these check boxes do not affect one another; checking one never clears
    ''' another unless an event handler does it.
    ''' </summary>
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox44 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox46 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Friend makes this and every other control field reachable from any code in the same
    ''' assembly, not only from this form.
    ''' </summary>
    Friend WithEvents ComboBox16 As ComboBox
#End Region
End Class
