' Sets up the options dialog: the constructor builds the designer's controls and then attaches a
' popup help text to most of them through the form's HelpProvider, and Dispose releases the
' designer's component container. The help wiring depends on InitializeComponent having run first,
' since every SetHelpString call targets a control field that the designer creates. Group boxes
' get their group text joined with a shared note, while single inputs get literal multi-line
' texts. The class also declares a few fields that start with preset values.
Option Strict Off
Option Explicit On 
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Partial Public Class OptionForm
	Inherits System.Windows.Forms.Form

    Private sTextDef As String = "0"
    Private bAclt As Boolean = False
    ''' <summary>
    ''' Holds 32 numeric strings in three runs: 11 whole values from 1 to 100, then 5 fractions from
    ''' 0.5 down to 0.01, then 16 values falling from 1536 to 1. Values such as "1", "2", "4", "8"
    ''' and "16" occur in more than one run, so a search by value finds the entry in the first run.
    ''' </summary>
    Private Measure2() As String = {"1", "2", "4", "8", "10", "16", "20", "30", "40", "50", "100", _
        "0.5", "0.25", "0.125", "0.1", "0.01", _
        "1536", "768", "384", "192", "128", "96", "64", "48", "32", "24", "16", "12", "8", "4", "2", "1"}

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Runs the designer setup first and only then assigns help texts, so the controls exist when
    ''' they are referenced.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The local alias only shortens the many calls below; the help strings are stored on the
        ' HelpProvider1 field, not on this variable.
        Dim h As HelpProvider = HelpProvider1
        ' Each group box's text is its own description followed, after a CrLf, by a shared note,
        ' so the popup shows the note on a separate line.
        h.SetHelpString(Me.GroupBox1, STR_HLP_GRP1 + ControlChars.CrLf + STR_HLP_REQ1)
        h.SetHelpString(Me.GroupBox2, STR_HLP_GRP2 + ControlChars.CrLf + STR_HLP_REQ1)

        h.SetHelpString(Me.GroupBox3, STR_HLP_GRP3 + ControlChars.CrLf + STR_HLP_REQ1)
        h.SetHelpString(Me.GroupBox4, STR_HLP_GRP4 + ControlChars.CrLf + STR_HLP_REQ1)
        h.SetHelpString(Me.cmbView, STR_HLP_GRP41)
        h.SetHelpString(Me.txtView1, STR_HLP_GRP42)
        h.SetHelpString(Me.txtView2, STR_HLP_GRP43)
        ' The third and fourth view boxes reuse the texts of the first two (GRP42 and GRP43), so
        ' the boxes in each pair show the same help.
        h.SetHelpString(Me.txtView3, STR_HLP_GRP42)
        h.SetHelpString(Me.txtView4, STR_HLP_GRP43)

        ' From here the group boxes take the STR_HLP_REQ2 note instead of STR_HLP_REQ1.
        h.SetHelpString(Me.GroupBox6, STR_HLP_GRP6 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox7, STR_HLP_GRP7 + ControlChars.CrLf + STR_HLP_REQ2)

        ''カラーコントロール
        h.SetHelpString(Me.GroupBox8, STR_HLP_GRP8)

        '' オプションコントロール
        h.SetHelpString(Me.CheckBox0, STR_HLP_GRP100)
        h.SetHelpString(Me.RadioButton1, STR_HLP_GRP101)
        h.SetHelpString(Me.RadioButton2, STR_HLP_GRP102)

        h.SetHelpString(Me.GroupBox11, STR_HLP_GRP11 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox12, STR_HLP_GRP12 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox13, STR_HLP_GRP13 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox14, STR_HLP_GRP14 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox15, STR_HLP_GRP15 + ControlChars.CrLf + STR_HLP_REQ2)
        h.SetHelpString(Me.grpAutoCAD, STR_HLP_GRP_AUTO_CAD)

        h.SetHelpString(Me.chkQuit, STR_HLP_CHKQUIT)
        h.SetHelpString(Me.NumUPTime, STR_HLP_NUMUPTIME)
        ' The label gets the same text as the numeric box beside it, so help is the same whichever
        ' of the two is asked about.
        h.SetHelpString(Me.Label12, STR_HLP_NUMUPTIME)

        'ズーム率の選択
        h.SetHelpString(Me.rdoZoom1, STR_HLP_rdoZoom1)
        h.SetHelpString(Me.rdoZoom2, STR_HLP_rdoZoom2)
        h.SetHelpString(Me.rdoZoom3, STR_HLP_rdoZoom3)

        ' Literal texts are split with ControlChars.CrLf to force line breaks in the popup rather
        ' than relying on wrapping.
        h.SetHelpString(Me.chkReadOnly, "編集中または読み取り専用のファイルを開く時に警告を" + _
                        ControlChars.CrLf + "表示するかどうか。")
        ' This help text speaks of a half (indeterminate) check state, in which the backup file is
        ' made only after the script ends.
        h.SetHelpString(Me.chkISAVEBAK, "スクリプト実行時にバックアップファイルが作成されてしまう場合が" + _
                        ControlChars.CrLf + "あります。それを作成したくない場合にチェックを付けます。" + _
                        ControlChars.CrLf + "ハーフ状態はスクリプト終了後にバックアップファイルが作成され" + _
                        ControlChars.CrLf + "る状態になります。")
        ' This uses the same three-state wording as the backup option, here about hiding the proxy
        ' dialog that can stop a script.
        h.SetHelpString(Me.chkPROXYNOTICE, "プロキシ情報ダイアログボックスが表示されてスクリプトが止まる" + _
                        ControlChars.CrLf + "場合があります。それを非表示にすることができます。" + _
                        ControlChars.CrLf + "ハーフ状態はスクリプト終了後にダイアログボックスが表示され" + _
                        ControlChars.CrLf + "る状態になります。")
        h.SetHelpString(Me.cmbTextReplace1, "検索するテキストを入力します。" + ControlChars.CrLf + _
                        "? # * ! [ ] 等のワイルドカードも使えます")
        h.SetHelpString(Me.cmbTextReplace2, "[検索する文字列] ボックスに入力した" + ControlChars.CrLf + _
                        "文字列と一致した結果を置換する文字列を入力します。")
        ' The second search and replace pair repeats the texts of the first pair word for word.
        h.SetHelpString(Me.cmbTextReplace3, "検索するテキストを入力します。" + ControlChars.CrLf + _
                        "? # * ! [ ] 等のワイルドカードも使えます")
        h.SetHelpString(Me.cmbTextReplace4, "[検索する文字列] ボックスに入力した" + ControlChars.CrLf + _
                        "文字列と一致した結果を置換する文字列を入力します。")
        h.SetHelpString(Me.chkBigSmall, "[検索する文字列] ボックスに入力した文字列の大文字と" + _
                        ControlChars.CrLf + "小文字の区別まで一致する文字列だけが検索されます。")
        h.SetHelpString(Me.chkWord, "文字列の一部だけが一致する単語ではなく" + ControlChars.CrLf + _
                        "完全に一致する単語を置換します。")
        h.SetHelpString(Me.chkTextREP1, "この検索を有効にする場合にチェックを付けます。")
        h.SetHelpString(Me.chkTextREP2, "この検索を有効にする場合にチェックを付けます。")
        ' The file name rename pair has its own case-sensitivity check box, separate from
        ' chkBigSmall.
        h.SetHelpString(Me.cmbFile1, "ファイル名の変更したい文字列を入力します。")
        h.SetHelpString(Me.cmbFile2, "[ファイル名を変更する文字列] に入力した文字列を" + ControlChars.CrLf + _
                        "置換する文字列を入力して下さい。")
        h.SetHelpString(Me.chkBigSmallFile, "入力した文字列の大文字と小文字の区別まで" + ControlChars.CrLf + _
                        "一致する文字列だけが検索されます。")

        ' The save formats listed here are fixed text; the text itself says the actual choices
        ' depend on the installed product.
        h.SetHelpString(Me.cmbData, "変換したいファイルの保存形式を選択してください。" + ControlChars.CrLf + _
                        "ファイルの保存形式には、＜AutoCAD 2000＞＜AutoCAD 2004＞＜AutoCAD 2007＞" + ControlChars.CrLf + _
                        "＜DXF 2000＞＜DXF 2004＞＜DXF 2007＞があります。インストールされている、AutoCADの種類に" + ControlChars.CrLf + _
                        "よって変化します。")

        h.SetHelpString(Me.txtACADLTFolder, "現在選択されているAutoCAD本体のフォルダを" + ControlChars.CrLf + _
                        "表示しています。")
        h.SetHelpString(Me.txtPrinterFolder, "現在選択されているAutoCADの＜pc3＞ファイルの" + ControlChars.CrLf + _
                        "場所を表示しています。")
        h.SetHelpString(Me.txtStyleFolder, "現在選択されているAutoCADのスタイル設定ファイルの" + ControlChars.CrLf + _
                        "場所を表示しています。")

        ''以下設定と削除オプション
        h.SetHelpString(Me.GroupBox22, "印刷の尺度に比例して線の太さの尺度を変更します。" + ControlChars.CrLf + _
                        STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox23, "モデル空間のジオメトリを最初に印刷します。" + ControlChars.CrLf + _
                        STR_HLP_REQ2)
        h.SetHelpString(Me.GroupBox24, "ペーパー空間のビューポート内のオブジェクトに" + ControlChars.CrLf + _
                        "[隠線処理]コマンドの操作を適用するかどうかを指定します。" + ControlChars.CrLf + _
                        STR_HLP_REQ2)

        h.SetHelpString(Me.cmbProfile, "現在のAutoCADの設定で利用可能なプロファイルが" + ControlChars.CrLf + _
                        "リスト表示されます。" + ControlChars.CrLf + _
                        "AutoCAD LT は変更できるメニューが存在しません。")

        h.SetHelpString(Me.cmdPaper, "出力デバイスの項目に「プリンタ環境設定ファイル(*.pc3)」が" + ControlChars.CrLf + _
                        "選択されている場合にその「プリンタ環境設定ファイル(*.pc3)」" + ControlChars.CrLf + _
                        "から用紙サイズを取得します。")
        h.SetHelpString(Me.chkAutoInput, "チェックを付けると<左下コーナー>の値に、コンボックスの" + ControlChars.CrLf + _
                        "用紙サイズの値が加えられて、<右上コーナー>のテキスト" + ControlChars.CrLf + _
                        "ボックスに反映されます。")
        h.SetHelpString(Me.cmbAutoInput, "<右上コーナー>のテキストボックスに反映する用紙を" + ControlChars.CrLf + _
                        "選択してください。")
        ' The help explains that this button applies when the layout field holds a wildcard entry,
        ' because Model and named layouts take different print settings.
        h.SetHelpString(Me.btnChange, "レイアウトに「*****」が入力されているとに表示されます。" + ControlChars.CrLf + _
                        "「Model」と「レイアウト名」では印刷オプションの設定が違うためです。")

        h.SetHelpString(Me.chkPrintStamp, "印刷スタンプをしたい時にチェックを付けます。　ここに" + ControlChars.CrLf + _
                        "チェックを付けて印刷すると印刷スタンプが「ON」のまま" + ControlChars.CrLf + _
                        "終了します。")
        h.SetHelpString(Me.Button3, "印刷スタンプの詳細な情報を指定します。")

        h.SetHelpString(Me.GroupBox9, "スクリプトファイル全体の仕様を" + ControlChars.CrLf + _
                        "決定します。")

        h.SetHelpString(Me.CheckBox20, "図面で使用されていないすべての項目を" + ControlChars.CrLf + _
                        "名前削除します。")
        h.SetHelpString(Me.GroupBox27, "選択した項目を名前削除します。")
        h.SetHelpString(Me.GroupBox16, "レイアウトを削除します。 直前に現在値に" + ControlChars.CrLf + _
                        "指定されていたレイアウトから削除されます。")

        ' The text states that layouts are not counted, so the chosen number is how many deletions
        ' are attempted.
        h.SetHelpString(Me.cmbLyDel, "レイアウトがいくつあるかは検索していないため" + ControlChars.CrLf + _
                        "ここで設定した数だけレイアウトを削除します。")
        h.SetHelpString(Me.RadioButton23, "入力する文字の種類をマルチ テキストにします。")
        h.SetHelpString(Me.RadioButton24, "入力する文字の種類を１行文字にします。")
        h.SetHelpString(Me.Label44, "文字に使用される文字の高さを指定します。")
        ' The height help states the accepted range: a positive number other than zero.
        h.SetHelpString(Me.ComboBox8, "文字に使用される文字の高さを指定します。" + ControlChars.CrLf + _
                        "入力する値は ゼロ以外の正の数でなければなりません。")
        h.SetHelpString(Me.Label40, "文字列の角度を入力します。")
        ' The angle help states the sign rule: positive values slope the text upward to the right,
        ' negative values downward.
        h.SetHelpString(Me.ComboBox12, "文字列の角度を入力します。プラスの値を入力すると右" + ControlChars.CrLf + _
                        "上がりの文字列にマイナスを入力すると右下がりの文字" + ControlChars.CrLf + _
                        "列になります。")
        h.SetHelpString(Me.CheckBox40, "入力しようとしている所にすでにオブジェクトが存在し" + ControlChars.CrLf + _
                        "て消したい場合にチェックを付けます。")
        h.SetHelpString(Me.CheckBox41, "文字スタイルを使用する時に指定します。")
        h.SetHelpString(Me.ComboBox6, "文字スタイルを選択して下さい。")
        h.SetHelpString(Me.CheckBox42, "文字列の位置合わせをコントロールします。")
        h.SetHelpString(Me.ComboBox7, "文字列の位置合わせをドロップダウン" + ControlChars.CrLf + _
                        "リストから選択して下さい。")
        h.SetHelpString(Me.Label45, "文字列の開始点を入力します。")
        h.SetHelpString(Me.ComboBox21, "開始点の＜X＞座標の値を入力します。")
        h.SetHelpString(Me.ComboBox22, "開始点の＜Y＞座標の値を入力します。")
        h.SetHelpString(Me.Label46, "文字列の終了点を入力します。")
        h.SetHelpString(Me.ComboBox23, "終了点の＜X＞座標の値を入力します。")
        h.SetHelpString(Me.ComboBox24, "終了点の＜Y＞座標の値を入力します。")
        h.SetHelpString(Me.ComboBox9, "加算文字の前に付加する文字を入力します。")
        h.SetHelpString(Me.ComboBox10, "加算（インクリメンタル）する基準値" + ControlChars.CrLf + _
                        "を入力します。")
        h.SetHelpString(Me.ComboBox11, "加算文字の後に付加する文字を入力します。")
        ' The form itself also gets a general help text, besides the per-control ones above.
        h.SetHelpString(Me, STR_HLP_ALL)
        ' Clearing the local reference leaves HelpProvider1 and all the texts set above in place.
        h = Nothing

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call; when the call comes from
        ' finalization, managed objects are left alone.
        If disposing Then
            ' The null check keeps Dispose from failing when the designer created no component
            ' container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases so the Form can release its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。

#End Region

End Class
