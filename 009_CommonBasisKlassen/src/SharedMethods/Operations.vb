' Static helper that passes a path to the shell, so the operating system opens it with its default
' handler; a folder opens in the file manager. Errors from Process.Start are caught and shown as a
' warning box captioned with the class and method name, so the caller gets no exception.
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Microsoft.Win32
Imports System.Windows
Imports System.Diagnostics.CodeAnalysis

Namespace SharedMethods
	Public Class Operations

		#Region "Constant"

		''' <summary>
		''' Constant for classname
		''' </summary>
		Private Const ConstClassName As String = "Operations"

		#End Region

		#Region "Public methods"

		''' <summary>
		''' Open _FolderName in the Windows-Explorer
		''' </summary>
		''' <param name="_FolderName"></param>
		Public Shared Sub OpenFolderInExplorer(ByVal _FolderName As String)

			Dim ConstMethodName As String = String.Format("{0} - {1}", ConstClassName, "OpenFolderInExplorer")

			Try
				Dim _PSI As New ProcessStartInfo
				_PSI.UseShellExecute = True
				' Any path is accepted. A file path opens in its associated program, and an empty
				' or missing name makes Process.Start throw, which the Catch handles.
				_PSI.FileName = _FolderName
				_PSI.ErrorDialog = True
				Process.Start(_PSI)
			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

		End Sub

		#End Region

	End Class
End Namespace
