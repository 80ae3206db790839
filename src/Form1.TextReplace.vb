Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "テキスト置換・図面から設定を読み込む"

    Private Function NewTextReplace(ByVal iVer As Integer) As TextReplace
        Dim tr As New TextReplace
        tr.ServicePack = ServicePack(iVer)
        Return tr
    End Function

    ' 進行状況のパネルを出した Form2（中止ボタンで Pro = True）
    Private Function ProgressForm() As Form2
        Dim f2 As New Form2
        f2.Owner = Me
        f2.Panel2.Left = -20000 : f2.Panel1.Left = 0
        f2.Label2.Text = "AutoCADを最小化で動作させています。" & vbCrLf & _
                         "AutoCAD側でエラーが出た場合、AutoCADを必ず終了してください。"
        f2.Show()
        Return f2
    End Function

    '-----------------------------------------------------------------------
    ' テキスト置換（スクリプトの種類 4）：一覧の全行を作業フォルダ sFolder に写して置換する
    ' 戻り値 0 完了、1 AutoCAD が古い、3 読み取り専用の確認で中止、-1 中止またはエラー
    '-----------------------------------------------------------------------
    Public Function ReplaceTexts(ByVal sFolder As String) As Integer
        Dim iVer As Integer = SelectedCAD()
        Using f2 As Form2 = ProgressForm()
            Return NewTextReplace(iVer).TextReplaceScript(f2, ScriptRows(4, sFolder), CADExe(iVer), iVer)
        End Using
    End Function

    '-----------------------------------------------------------------------
    ' 選択されている図面から設定を読み込む（AutoDataCheck）。what 0 で列 2～13、
    ' 1・2 でレイアウト名・ビュー名を OptionForm の一覧（LayoutList・WindowNameList）に足す
    ' 戻り値 0 読めた、1 AutoCAD が古い、-1 中止またはエラー
    '-----------------------------------------------------------------------
    Public Function ReadDrawings() As Integer
        Dim iCol() As Integer = {2, 3, 4, 6, 7, 8, 9, 10, 5, 13, 12, 11}   ' what 0 の答えの順
        Dim sKey() As String = {"", "LayoutList", "WindowNameList"}
        Dim iVer As Integer = SelectedCAD()
        Dim sTemp As String = Environ("TEMP")
        Dim sRows(ListView1.SelectedItems.Count - 1) As String
        Dim sAnswer() As String = Nothing
        Dim sList As String = "", s() As String
        Dim i As Integer, iWhat As Integer, iRet As Integer

        ' TextReplace が "\" とファイル名をつなぐので、最後の区切りは付けない
        If sTemp = "" Then sTemp = Path.GetTempPath.TrimEnd("\"c, "/"c)
        sTemp &= "\" & STR_TEMP_FOLDER
        For i = 0 To sRows.Length - 1
            sRows(i) = RowPath(ListView1.SelectedItems(i)) & STR_CMD_SEPARATOR & ListView1.SelectedItems(i).Index
        Next
        Using f2 As Form2 = ProgressForm()
            For iWhat = 0 To 2
                ' 変換の失敗をファイルの数で調べるので、呼ぶたびに空にする
                If Directory.Exists(sTemp) Then Directory.Delete(sTemp, True)
                iRet = NewTextReplace(iVer).AutoDataCheck(f2, sRows, sAnswer, vbTab, sTemp, CADExe(iVer), iVer, False, iWhat)
                If iRet <> 0 Then Return iRet
                If iWhat > 0 Then sList = GetSetting(Application.ProductName, STR_REG_SCR, sKey(iWhat), IIf(iWhat = 1, "Model", ""))
                For Each sLine As String In sAnswer
                    s = Split(sLine, vbTab)
                    If iWhat = 0 Then
                        For i = 0 To 11
                            ListView1.Items(CInt(s(12))).SubItems(iCol(i)).Text = s(i)
                        Next
                    Else
                        ' 先頭は行の番号。一覧に無い名前だけ足す
                        For i = 1 To s.Length - 1
                            If s(i) <> "" AndAlso Array.IndexOf(Split(sList, STR_CMD_SEPARATOR), s(i)) < 0 Then
                                sList &= IIf(sList = "", "", STR_CMD_SEPARATOR) & s(i)
                            End If
                        Next
                    End If
                Next
                If iWhat > 0 Then SaveSetting(Application.ProductName, STR_REG_SCR, sKey(iWhat), sList)
            Next
        End Using
        Return 0
    End Function

    Private Sub TextReplaceRun(ByVal sFolder As String)
        If Not CADFound() Then Exit Sub
        Select Case ReplaceTexts(sFolder)
            Case 1
                ScriptCheck("Error 1")
            Case 3
                ScriptCheck("Error 3")
            Case -1
                MessageBox.Show("テキストの置換は中止されたか、エラーのため完了していません。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub mnuRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRead.Click
        If ListView1.SelectedItems.Count = 0 OrElse Not CADFound() Then Exit Sub
        Select Case ReadDrawings()
            Case 1
                ScriptCheck("Error 1")
            Case -1
                MessageBox.Show("図面から設定を読み込めませんでした（中止またはエラー）。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

#End Region

End Class
