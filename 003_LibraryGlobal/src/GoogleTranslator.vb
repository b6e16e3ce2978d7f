Namespace Global.GoogleTranslator

	Public Class TranslatorG
	End Class

	Public Class GoogleTranslatorFrm
		Inherits Form
	End Class

End Namespace
