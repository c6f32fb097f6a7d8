Imports System.IO
Imports System.Reflection
Imports System.Windows

Namespace SharedMethods
	''' <summary>
	''' Holds a target directory and file name; CreateLogFile turns them into a trace log file and
	''' sets FILogFile.
	''' </summary>
	Public Class Logfile

		#Region "Constructor"

		Sub New(_DILogFile As DirectoryInfo, _Filename As String)

			Dim ConstMethodName As String = String.Format("{0} - Sub New()", "Logfile")

			Try

				DILogFile = _DILogFile
				Filename = _Filename

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

		End Sub

		#End Region

		#Region "Properties"

		Private _FILogFile As FileInfo
		Public Property FILogFile() As FileInfo
			Get
				Return _FILogFile
			End Get
			Set(ByVal value As FileInfo)
				_FILogFile = value
			End Set
		End Property

		Private _DILogFile As DirectoryInfo
		Public Property DILogFile() As DirectoryInfo
			Get
				Return _DILogFile
			End Get
			Set(ByVal value As DirectoryInfo)
				_DILogFile = value
			End Set
		End Property

		Private _Filename As String
		Public Property Filename() As String
			Get
				Return _Filename
			End Get
			Set(ByVal value As String)
				_Filename = value
			End Set
		End Property

		#End Region

		#Region "Methods"

		' Listener added by the last CreateLogFile call of this instance
		Private _TraceListener As TextWriterTraceListener

		''' <summary>
		''' Create a logfile
		''' </summary>
		''' <returns>FileInfo-instance</returns>
		Public Function CreateLogFile() As FileInfo

			' Return-value
			Dim _FileInfo As FileInfo = Nothing

			Dim ConstMethodName As String = String.Format("{0} - {1}", "Logfile", "CreateLogFile")

			Try

				' Create the directory if not yet exists
				If Not DILogFile.Exists Then DILogFile.Create()

				' Make sure there is only one blackslash between the filename and the directory
				Dim _FullName As String = DILogFile.FullName & "\" & Filename
				' Collapses a doubled separator, e.g. "C:\Logs\" & "\" & "a.log" gives
				' "C:\Logs\\a.log", then "C:\Logs\a.log".
				_FullName = _FullName.Substring(0, 2) & _FullName.Substring(2).Replace("\\", "\")
				FILogFile = New FileInfo(_FullName)

				' Create a new file and delete it if it already exists
				If _TraceListener IsNot Nothing Then
					Trace.Listeners.Remove(_TraceListener)
					_TraceListener.Dispose()
					_TraceListener = Nothing
				End If
				If FILogFile.Exists Then FILogFile.Delete()

				Dim MyFileStream As New FileStream(_FullName, FileMode.Create)
				Dim tl As New TextWriterTraceListener(MyFileStream)
				' Each call replaces this instance's earlier listener in the shared Trace.Listeners;
				' listeners of other instances stay, so Trace lines also go to their files.
				Trace.Listeners.Add(tl)
				_TraceListener = tl
				Trace.WriteLine("Logfile created")
				' AutoFlush is set after the first line, so that line reaches the file with the
				' next write.
				Trace.AutoFlush = True

				_FileInfo = FILogFile

				Trace.WriteLine(String.Format(System.Globalization.CultureInfo.CurrentUICulture, "Date and time: {0}", DateHelper.GetDateAndTime))

				Dim _LocalizedApplicationName As String = Assembly.GetEntryAssembly()?.GetName().Name
				' The returned title is discarded; the call is made for the title line it writes
				' to the trace.
				WindowTitle.GetWindowTitle(_LocalizedApplicationName, True)

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

			' Nothing when any step failed; the error has already been shown.
			Return _FileInfo

		End Function

		''' <summary>
		''' Open the logfile folder with the default folder manager
		''' </summary>
		Public Function OpenLogfileFolder() As Boolean

			' Return value
			Dim _blnReturn As Boolean = False

			Dim ConstMethodName As String = String.Format("{0} - {1}", "Logfile", "OpenLogfileFolder")

			Try

				' FILogFile is Nothing until CreateLogFile has succeeded; the exception is caught
				' and False is returned.
				Dim _strLogfilePath As String = FILogFile.Directory.FullName

				If Not String.IsNullOrEmpty(_strLogfilePath) Then

					Dim _PSI As New ProcessStartInfo
					_PSI.UseShellExecute = True
					_PSI.FileName = _strLogfilePath
					_PSI.ErrorDialog = True
					Process.Start(_PSI)

				End If

				' True also when the path was empty and nothing was started.
				_blnReturn = True

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

			Return _blnReturn

		End Function

		''' <summary>
		''' Open the logfile with the default logfile viewer
		''' </summary>
		Public Function OpenLogfile() As Boolean

			' Return value
			Dim _blnReturn As Boolean = False

			Dim ConstMethodName As String = String.Format("{0} - {1}", "Logfile", "OpenLogfile")

			Try

				Dim _strLogfileFullName As String = FILogFile.FullName

				If Not String.IsNullOrEmpty(_strLogfileFullName) Then

					Dim _PSI As New ProcessStartInfo
					_PSI.UseShellExecute = True
					_PSI.FileName = _strLogfileFullName
					_PSI.ErrorDialog = True
					Process.Start(_PSI)

				End If

				_blnReturn = True

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

			Return _blnReturn

		End Function

		#End Region

	End Class
End Namespace
