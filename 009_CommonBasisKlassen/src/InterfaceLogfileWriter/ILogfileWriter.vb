Namespace InterfaceLogfileWriter
	''' <summary>
	''' What LogfileWriter offers: the log file path, its XML loader, opening and closing the log file.
	''' </summary>
	Public Interface ILogfileWriter

		Property FileLoader As Global.Common.BasisKlassen.XML.IXMLFileLoader
		Property FilePath As String
		Function CloseOpenFileStream() As Boolean
		Function OpenLogfile() As Boolean
		Function GetFilename() As String

	End Interface
End Namespace
