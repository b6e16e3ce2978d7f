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

	End Class

End Namespace
