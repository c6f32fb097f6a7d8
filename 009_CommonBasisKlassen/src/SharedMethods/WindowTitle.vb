Imports System.Reflection
Imports System.Security.Principal
Imports System.Windows

Namespace SharedMethods
	''' <summary>
	''' Builds a window title from a localized application name. When the application is marked
	''' ready, it appends the Major.Minor.Build version; it then always adds a process-bitness
	''' marker and, for an administrator, an administrator marker. GetWindowTitle calls isAdmin,
	''' which checks the role of the current Windows identity. Any exception shows a warning box and
	''' yields an empty title.
	''' </summary>
	Public Class WindowTitle

		Public Shared Function GetWindowTitle(ByVal _LocalizedApplicationName As String, Optional ByVal IsApplicationReady As Boolean = False) As String

			' Return-value
			Dim _WindowTitle As String = String.Empty

			' Caption for the warning box shown when any step throws.
			Dim ConstMethodName As String = String.Format("{0} - {1}", "WindowTitle", "GetWindowTitle")

			Try

				Dim StrWindowTitle As String = String.Empty

				StrWindowTitle = _LocalizedApplicationName

				If IsApplicationReady Then

					Dim _Version As Version = BasisKlassen.MyApplication.Info.Version
					' Only Major.Minor.Build are shown; the revision is dropped.
					StrWindowTitle = _LocalizedApplicationName & " " & _Version.Major.ToString & "." & _Version.Minor.ToString & "." & _Version.Build.ToString
					_Version = Nothing
					Dim _EntryAssembly As Assembly = Assembly.GetEntryAssembly()
					If _EntryAssembly IsNot Nothing Then
						Dim _Company() = _EntryAssembly.GetCustomAttributes(GetType(AssemblyCompanyAttribute), False)
						If _Company IsNot Nothing Then
							Dim attr As IEnumerable(Of AssemblyCompanyAttribute) = _Company.OfType(Of AssemblyCompanyAttribute)()
							If attr IsNot Nothing Then
								Dim companyName As String = attr.FirstOrDefault()?.Company
							End If
						End If
					End If
					Dim Company As String = BasisKlassen.MyApplication.Info.CompanyName

				End If

				If Environment.Is64BitProcess Then
					StrWindowTitle &= " 64"
				Else
					StrWindowTitle &= " 86"
				End If
				If isAdmin() Then
					StrWindowTitle &= " (Administrator) "
				End If

				' Every call writes the title to the trace.
				Trace.WriteLine(String.Format("{0}: {1}", "GetWindowTitle", StrWindowTitle))

				_WindowTitle = StrWindowTitle

			Catch ex As Exception
				' After the warning, _WindowTitle is still String.Empty, so callers get an empty
				' title rather than an exception.
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

			Return _WindowTitle

		End Function

		''' <summary>
		''' Admin-role
		''' </summary>
		''' <returns></returns>
		Public Shared Function isAdmin() As Boolean
			Dim retValue As Boolean

			' isAdmin has no Try of its own; when GetWindowTitle calls it, failures land in that
			' Catch.
			Dim id As WindowsIdentity = WindowsIdentity.GetCurrent()
			Dim prin As WindowsPrincipal = New WindowsPrincipal(id)
			' Checks the token of the current process; under UAC an unelevated member of
			' Administrators gets False.
			retValue = prin.IsInRole(WindowsBuiltInRole.Administrator)
			Return retValue
		End Function

	End Class
End Namespace
