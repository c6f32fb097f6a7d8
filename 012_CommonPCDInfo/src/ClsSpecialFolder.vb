' Resolves Windows special folders to file system paths by calling the shell's ANSI
' SHGetSpecialFolderPathA. The CSIDL enum names the shell's folder IDs and flag bits.
' GetSpecialFolderLocation takes a plain Integer, so callers convert, for example
' CInt(CSIDL.APPDATA). An empty string comes back when the shell reports failure or an exception
' is caught.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows

Public Class ClsSpecialFolder

    ''' <summary>
    ''' The FLAG_ members are bits to combine with a folder value rather than folder IDs of their
    ''' own; FLAG_MASK covers those bits.
    ''' </summary>
    Public Enum CSIDL As Integer
        ADMINTOOLS = &H30
        ALTSTARTUP = 29
        APPDATA = 26
        BITBUCKET = 10
        CDBURN_AREA = &H3B
        COMMON_ADMINTOOLS = &H2F
        COMMON_ALTSTARTUP = 30
        COMMON_APPDATA = &H23
        COMMON_DESKTOPDIRECTORY = 25
        COMMON_DOCUMENTS = &H2E
        COMMON_FAVORITES = 31
        COMMON_MUSIC = &H35
        COMMON_OEM_LINKS = 58
        COMMON_PICTURES = &H36
        COMMON_PROGRAMS = 23
        COMMON_STARTMENU = &H16
        COMMON_STARTUP = 24
        COMMON_TEMPLATES = &H2D
        COMMON_VIDEO = &H37
        COMPUTERSNEARME = 61
        CONNECTIONS = &H31
        CONTROLS = 3
        COOKIES = 33
        DESKTOP = 0
        DESKTOPDIRECTORY = &H10
        DRIVES = &H11
        FAVORITES = 6
        FLAG_CREATE = &H8000
        FLAG_DONT_VERIFY = &H4000
        FLAG_MASK = &HFF00
        FLAG_NO_ALIAS = &H1000
        FLAG_PER_USER_INIT = &H800
        FONTS = &H14
        HISTORY = 34
        INTERNET = 1
        INTERNET_CACHE = &H20
        LOCAL_APPDATA = 28
        MYDOCUMENTS = &HC
        MYMUSIC = &HD
        MYPICTURES = 39
        MYVIDEO = &HE
        NETHOOD = 19
        NETWORK = &H12
        PERSONAL = 5
        PRINTERS = 4
        PRINTHOOD = 27
        PROFILE = 40
        PROGRAM_FILES = 38
        PROGRAM_FILES_COMMON = &H2B
        PROGRAM_FILES_COMMONX86 = 44
        PROGRAM_FILESX86 = 42
        PROGRAMS = 2
        RECENT = 8
        RESOURCES = 56
        RESOURCES_LOCALIZED = 57
        SENDTO = 9
        STARTMENU = &HB
        STARTUP = 7
        SYSTEM = 37
        SYSTEMX86 = 41
        TEMPLATES = &H15
        WINDOWS = 36
    End Enum

    Public Shared Function GetSpecialFolderLocation(ByVal cId As Integer) As String
        Dim sElement As String = String.Empty
        Try
            ' The buffer holds up to 500 characters, more than the Windows path limit the API
            ' writes; the initial space is overwritten on success.
            Dim sPath As New Text.StringBuilder(" ", 500)
            ' With fCreate False a missing folder is not created; a zero return leaves the result
            ' empty.
            If SHGetSpecialFolderPath(IntPtr.Zero, sPath, cId, False) <> 0 Then
                sElement = sPath.ToString()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ClsSpecialFolder - GetSpecialFolderLocation()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return sElement
    End Function

    ''' <summary>
    ''' ExactSpelling binds to the named A entry point only, and CharSet.Ansi marshals the
    ''' StringBuilder as a narrow-character buffer.
    ''' </summary>
    <DllImport("SHELL32.DLL", EntryPoint:="SHGetSpecialFolderPathA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function SHGetSpecialFolderPath(hWndOwner As IntPtr, _
        lpszPath As StringBuilder, _
        nFolder As Integer, _
        fCreate As Boolean) As Integer
    End Function

End Class
