' Sets up a trace log file and offers ways to open the file or its folder. The constructor stores
' the directory and file name in shared fields. If the directory is missing, it creates it and
' grants access to everyone. It then opens the file with FileMode.Create, which truncates any
' existing file. It attaches a TextWriterTraceListener to the global Trace listeners and hands
' that listener back through the ByRef argument. After that, every Trace.WriteLine in the process
' reaches this file until CloseOpenFileStream closes the stream. Every failure is caught and shown
' as a warning box rather than thrown.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Windows

Imports Common.BasisKlassen.InterfaceLogfileWriter
Imports Common.BasisKlassen.XML
Imports System.Security.Principal

Public Class LogfileWriter
	Implements ILogfileWriter

	#Region "Properties"

	''' <summary>
	''' Constant for classname
	''' </summary>
	Private Const ConstClassName As String = "LogfileWriter"
	''' <summary>
	''' Shared fields: each constructor call overwrites them, and OpenLogfile, OpenLogfileFolder and
	''' GetFilename of every instance read the latest values.
	''' </summary>
	Private Shared LocalApplicationDataDirectoryInfo As DirectoryInfo
	Private Shared LogfileFullName As String
	'Filestream
	Private ReadOnly FileStreamLogfile As FileStream
	Public Property FileLoader As IXMLFileLoader Implements ILogfileWriter.FileLoader
	Public Property FilePath As String Implements ILogfileWriter.FilePath

	#End Region

	#Region "Constructor"

	''' <summary>
	''' Eventbased logging. tl is the new instance TL.
	''' </summary>
	''' <param name="_TL"></param>
	Public Sub New(ByRef _TL As TextWriterTraceListener, ByVal _LocalApplicationDataDirectoryInfo As DirectoryInfo, ByVal _LogfileFullNane As String)

		' Used as the caption of the warning box if construction fails.
		Dim ConstMethodName As String = String.Format("{0} - Sub New()", ConstClassName)

		Try

			LocalApplicationDataDirectoryInfo = _LocalApplicationDataDirectoryInfo
			LogfileFullName = _LogfileFullNane

			' Create directory and set permission for everyone
			If Not LocalApplicationDataDirectoryInfo.Exists Then
				LocalApplicationDataDirectoryInfo.Create()
				' The rule gives the world SID full control, inherited by subfolders and files. It
				' is applied only to a newly created directory; an existing one keeps its
				' permissions.
				Dim _DirectorySecurity As DirectorySecurity = LocalApplicationDataDirectoryInfo.GetAccessControl
				Dim _SI As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
				Dim _FileSystemAccessRule As New FileSystemAccessRule(_SI,
																	 FileSystemRights.FullControl,
																	 InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
																	 PropagationFlags.None,
																	 AccessControlType.Allow)
				_DirectorySecurity.AddAccessRule(_FileSystemAccessRule)
				LocalApplicationDataDirectoryInfo.SetAccessControl(_DirectorySecurity)
			End If

			' FilePath always equals LogfileFullName, so the XML loader gets the log file
			' path.
			FilePath = GetFilename()

			'FileLoader
			FileLoader = New XMLFileLoader(FilePath)

			'Filestream
			FileStreamLogfile = New FileStream(LogfileFullName, FileMode.Create)

			'TextWriterTraceListener/TL
			_TL = New TextWriterTraceListener(FileStreamLogfile)
			' The listener joins the process-wide collection, and no method of this class removes
			' it.
			Trace.Listeners.Add(_TL)
			' AutoFlush writes each trace line to the file at once, so a viewer started by
			' OpenLogfile sees every line written so far.
			Trace.AutoFlush = True

			'Logfile created
			Trace.WriteLine(String.Format("{0} - {1} {2} ", ConstClassName, LogfileFullName, DateHelper.GetTimeStampedString("Logfile created")))

		Catch ex As Exception
			' The object still exists after this, possibly with FileLoader or the stream left
			' unset.
			MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
		End Try

	End Sub

	#End Region

	#Region "Public Methods"

	''' <summary>
	''' Writes its trace line while the stream is still open, then closes the stream. Returns True
	''' unless an exception is caught.
	''' </summary>
	Public Function CloseOpenFileStream() As Boolean Implements ILogfileWriter.CloseOpenFileStream

		' Return value
		Dim _blnReturn As Boolean = False

		Dim ConstMethodName As String = String.Format("{0} - {1}", ConstClassName, "CloseOpenFileStream")

		Try

			Trace.WriteLine(DateHelper.GetTimeStampedString("CloseOpenFileStream"))
			' The null-conditional call skips Close when the constructor failed before opening the
			' stream.
			FileStreamLogfile?.Close()

			_blnReturn = True

		Catch ex As Exception
			MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
		End Try

		Return _blnReturn

	End Function

	''' <summary>
	''' Open the logfile with the default logfile viewer
	''' </summary>
	Public Function OpenLogfile() As Boolean Implements ILogfileWriter.OpenLogfile

		' Return value
		Dim _blnReturn As Boolean = False

		Dim ConstMethodName As String = String.Format("{0} - {1}", ConstClassName, "OpenLogfile")

		Try

			Trace.WriteLine(DateHelper.GetTimeStampedString("OpenLogfile"))

			' With no stored name it returns False and starts nothing. Otherwise the shell opens
			' the path with the program associated with its extension.
			If Not String.IsNullOrEmpty(LogfileFullName) Then

				Dim _PSI As New ProcessStartInfo
				_PSI.UseShellExecute = True
				_PSI.FileName = LogfileFullName
				' If the shell cannot open the file, the system shows its own error dialog.
				_PSI.ErrorDialog = True
				Process.Start(_PSI)

				_blnReturn = True
			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
		End Try

		Return _blnReturn

	End Function

	''' <summary>
	''' Open the logfile folder with the default folder manager
	''' </summary>
	Public Function OpenLogfileFolder() As Boolean

		' Return value
		Dim _blnReturn As Boolean = False

		Dim ConstMethodName As String = String.Format("{0} - {1}", ConstClassName, "OpenLogfileFolder")

		Try

			' If the shared directory field is Nothing, the resulting exception is caught and the
			' method returns False.
			If Not String.IsNullOrEmpty(LocalApplicationDataDirectoryInfo.FullName) Then

				Dim _PSI As New ProcessStartInfo
				_PSI.UseShellExecute = True
				_PSI.FileName = LocalApplicationDataDirectoryInfo.FullName
				_PSI.ErrorDialog = True
				Process.Start(_PSI)

				_blnReturn = True
			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
		End Try

		Return _blnReturn

	End Function

	''' <summary>
	''' Get the filename
	''' </summary>
	''' <returns></returns>
	Public Function GetFilename() As String Implements ILogfileWriter.GetFilename

		Dim _ReturnString As String = Nothing

		Dim ConstMethodName As String = String.Format("{0} - {1}", ConstClassName, "GetFilename")

		Try

			' Reads the shared field, so the result reflects the most recently constructed
			' instance.
			_ReturnString = LogfileFullName

		Catch ex As Exception
			MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
		End Try

		Return _ReturnString

	End Function

	#End Region

End Class
