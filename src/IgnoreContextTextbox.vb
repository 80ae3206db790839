''' <summary>
''' テキストボックス上で右クリックしてもコンテキストメニューを無視するテキストボックス
''' </summary>
''' <remarks>
''' ShortCutMenuプロパティの設定自体を行わないため、
''' 実行時にShortCutMenuプロパティを変更した場合、
''' その値は維持され、コンテキストメニューを無視する動作は行われなくなる。
''' </remarks>
Public Class IgnoreContextTextbox
	Inherits TextBox

	''' <summary>
	''' Cut, copy, paste and context-menu messages are swallowed by returning a zero result without
	''' calling the base handler, so their shortcuts and right-click do nothing.
	''' </summary>
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		' At design time every message goes to the base handler unchanged.
		If Me.DesignMode Then
			MyBase.WndProc(m)
			Exit Sub
		End If
		'ウィンドウメッセージを取得
		Select Case m.Msg
			Case CType(WM.WM_CUT, System.Int32)
				m.Result = System.IntPtr.Zero
				Exit Select
			Case CType(WM.WM_COPY, System.Int32)
				m.Result = System.IntPtr.Zero
				Exit Select
			Case CType(WM.WM_PASTE, System.Int32)
				m.Result = System.IntPtr.Zero
				Exit Select
			Case CType(WM.WM_CONTEXTMENU, System.Int32)
				m.Result = System.IntPtr.Zero
				Exit Select
			Case Else
				'デフォルトの処理を実行
				MyBase.WndProc(m)
				Exit Select
		End Select
	End Sub

#Region "Private Enumerations"
	''' <summary>
	''' Win32 message codes, cast to Int32 to match Message.Msg.
	''' </summary>
	Private Enum WM
		WM_CUT = &H300
		WM_COPY = &H301
		WM_PASTE = &H302
		WM_CLEAR = &H303
		WM_UNDO = &H304
		WM_CONTEXTMENU = &H7B
	End Enum
#End Region
End Class
