''' <summary>
''' Holds a Unicode Declare for shlwapi's AssocQueryStringW; pcchOut passes the buffer size in and
''' returns the needed length.
''' </summary>
Public Class Win32API

    '拡張子に関連付けされている実行ファイルを取得する（shlwapi.dll）
    Public Declare Unicode Function AssocQueryString Lib "shlwapi.dll" Alias "AssocQueryStringW" ( _
        ByVal flags As Integer, ByVal str As Integer, ByVal pszAssoc As String, ByVal pszExtra As String, _
        ByVal pszOut As System.Text.StringBuilder, ByRef pcchOut As Integer) As Integer

End Class
