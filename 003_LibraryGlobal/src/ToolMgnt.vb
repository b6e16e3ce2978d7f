Namespace Global.Library.Tool

	Public Class DetectUsing
	End Class

	Public Class HashChecking
	End Class

	Public Class WindowsEventLog
	End Class

End Namespace
