Imports System.Xml
Namespace XML

	Partial Public Class XMLFileLoader
		Implements IXMLFileLoader

		' Private field for storing the path to the XML file
		Private _filePath As String

		''' <summary>
		''' Constructor for XMLFileLoader that takes the path to the XML file.
		''' </summary>
		''' <param name="filePath">Path to the XML file</param>
		Public Sub New(filePath As String)
			' Only stores the path; the file is not opened or checked here.
			_filePath = filePath
		End Sub

	End Class

End Namespace
