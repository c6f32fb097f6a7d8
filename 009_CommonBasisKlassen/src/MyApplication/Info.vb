' Reads the version, name, company and product from the entry assembly through reflection. Every
' shared property resolves EntryAssembly again on each read instead of caching it.
Imports System.Reflection
Namespace MyApplication
	''' <summary>
	''' Information on this application
	''' </summary>
	Public Class Info

		#Region "Public Methods"

		''' <summary>
		''' Instance access to the same value as the shared Version property.
		''' </summary>
		Public ReadOnly Property MyVersion As Version
			Get
				Return Info.Version
			End Get
		End Property

		Public Shared ReadOnly Property EntryAssembly As Assembly
			Get
				Dim e As Assembly = Reflection.Assembly.GetEntryAssembly
				' GetEntryAssembly returns Nothing when no managed entry point exists, so the
				' calling assembly is used instead.
				If e Is Nothing Then e = Reflection.Assembly.GetCallingAssembly
				Return e
			End Get
		End Property

		Public Shared ReadOnly Property Version As Version
			Get
				Return EntryAssembly.GetName.Version
			End Get
		End Property

		Public Shared ReadOnly Property Name As String
			Get
				Return EntryAssembly.GetName.Name
			End Get
		End Property

		Public Shared ReadOnly Property CompanyName As String
			Get
				' When the assembly has no company attribute, GetCustomAttribute returns Nothing
				' and reading .Company throws.
				Return CType(Attribute.GetCustomAttribute(EntryAssembly, GetType(System.Reflection.AssemblyCompanyAttribute), False), System.Reflection.AssemblyCompanyAttribute).Company
			End Get
		End Property

		Public Shared ReadOnly Property ProductName As String
			Get
				Return CType(Attribute.GetCustomAttribute(EntryAssembly, GetType(System.Reflection.AssemblyProductAttribute), False), System.Reflection.AssemblyProductAttribute).Product
			End Get
		End Property

		#End Region

	End Class
End Namespace
