Namespace Global.ControlTabLess

	Public Class TabLessControl
		Inherits TabControl

	End Class

End Namespace
