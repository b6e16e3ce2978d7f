Namespace Global.ControlTabLess

	''' <summary>
	''' A TabControl whose tab strip is hidden at run time: the pages fill the whole control and
	''' the program chooses the page shown through SelectedTab or SelectedIndex. In the designer
	''' the tabs stay visible so that the pages can still be picked and edited.
	''' </summary>
	Public Class TabLessControl
		Inherits TabControl

		''' <summary>
		''' Area given to the pages: the whole client area at run time (so the pages cover the
		''' strip), the normal area below the tabs in the designer.
		''' Both WinForms (TabPage bounds come from the parent's DisplayRectangle) and Mono's
		''' WinForms use this property to place the pages.
		''' </summary>
		Public Overrides ReadOnly Property DisplayRectangle As Rectangle
			Get
				If DesignMode Then Return MyBase.DisplayRectangle
				Return ClientRectangle
			End Get
		End Property

		''' <summary>
		''' Without a strip the user has no tab to choose, so the keys that move between pages are
		''' ignored at run time: Ctrl+Tab, Ctrl+PageUp and Ctrl+PageDown (which also come here from
		''' the controls of the pages), and the arrows, Home and End when the control itself has the
		''' focus. Only the program changes the page.
		''' </summary>
		Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
			If Not DesignMode Then
				Select Case e.KeyCode
					Case Keys.Tab, Keys.PageUp, Keys.PageDown
						If e.Control Then e.Handled = True
					Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End
						If Focused Then e.Handled = True
				End Select
				If e.Handled Then Return
			End If
			MyBase.OnKeyDown(e)
		End Sub

	End Class

End Namespace
