Imports System.Xml

''' <summary>
''' XML file store used by preferences, logs, language databases, tree files, lists and tables.
''' </summary>
Public Module XmlDataMgnt

	Public Class XmlMgnt
		Inherits LogEventManagement.ClassLogIt

	End Class

End Module
