Namespace DataGridViewPrinter

	Public Class GridView_Printer

	End Class

End Namespace
