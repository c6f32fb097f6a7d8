Namespace XML
	''' <summary>
	''' Implemented by XMLFileLoader; callers use no member of it.
	''' </summary>
	Public Interface IXMLFileLoader
	End Interface
End Namespace
