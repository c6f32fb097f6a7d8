' Stand-in for the measuring software's COM automation library (PCDLRN): the creatable application,
' its list of open part programs and the part programs, all in memory (nothing is read or written
' on disk). Members not written here are in the matching *.Members.vb files.
Imports System.Runtime.InteropServices

Namespace PCDLRN

    ''' <summary>
    ''' The measuring software is one running process: every application object made in this
    ''' process shares its state (open programs, active program, events, version, visibility,
    ''' lock count, settings and licence objects).
    ''' </summary>
    <ProgId("PCDLRN.Application")>
    Partial Public Class ApplicationClass
        Implements Application

        Private Shared _partPrograms As PartProgramsClass
        Private Shared ReadOnly _events As New ApplicationObjectEventsClass()
        Private Shared _activePartProgram As PartProgram
        Private Shared _versionString As String = GetType(ApplicationClass).Assembly.GetName().Version.ToString()
        Private Shared _visible As Boolean
        Private Shared _lockObjectCount As Integer

        Public Sub New()
            SyncLock _events
                If _partPrograms Is Nothing Then
                    _partPrograms = New PartProgramsClass(Me)
                    _lmsLicense = New LmsLicenseClass(Me)
                    _hullLicense = New HullLicenseClass(Me)
                End If
            End SyncLock
        End Sub

        Public ReadOnly Property PartPrograms As PartPrograms Implements IApplication.PartPrograms
            Get
                Return _partPrograms
            End Get
        End Property

        Public Property ActivePartProgram As PartProgram Implements IApplication.ActivePartProgram
            Get
                Return _activePartProgram
            End Get
            Set(value As PartProgram)
                _activePartProgram = value
            End Set
        End Property

        Public Property ApplicationEvents As ApplicationObjectEvents Implements IApplication.ApplicationEvents
            Get
                Return _events
            End Get
            Set(value As ApplicationObjectEvents)
                Throw New NotImplementedException()
            End Set
        End Property

        Friend ReadOnly Property Events As ApplicationObjectEventsClass
            Get
                Return _events
            End Get
        End Property

        ''' <summary>The stand-in assembly's own version; settable on the stand-in (the interface reads it only).</summary>
        Public Property VersionString As String Implements IApplication.VersionString
            Get
                Return _versionString
            End Get
            Set(value As String)
                _versionString = value
            End Set
        End Property

        Public Property Visible As Boolean Implements IApplication.Visible
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
            End Set
        End Property

        Public Property LockObjectCount As Integer Implements IApplication.LockObjectCount
            Get
                Return _lockObjectCount
            End Get
            Set(value As Integer)
                _lockObjectCount = value
            End Set
        End Property

        Public Property UserExit As Boolean Implements IApplication.UserExit

        Public Sub Quit() Implements IApplication.Quit
            ' Quit here only raises the closing event with the current UserExit and
            ' LockObjectCount and then closes the in-memory programs, and no process ends, whereas
            ' the real application's Quit shuts the measuring software down.
            _events.RaiseClosingApplication(UserExit, LockObjectCount)
            _partPrograms.CloseAll()
        End Sub
    End Class

    ''' <summary>The application's event source.</summary>
    Public Class ApplicationObjectEventsClass
        Implements ApplicationObjectEvents

        Public Event OnOpenPartProgram(PP As PartProgram) Implements ApplicationObjectEvents.OnOpenPartProgram
        Public Event OnClosePartProgram(PP As PartProgram) Implements ApplicationObjectEvents.OnClosePartProgram
        Public Event OnClosingApplication(UserExit As Boolean, LockObjectCount As Integer) Implements ApplicationObjectEvents.OnClosingApplication
        Public Event OnUpdateStatusMessage(StatusMessage As String) Implements ApplicationObjectEvents.OnUpdateStatusMessage
        Public Event OnDialogOpen(DmisDialog As DmisDialog) Implements ApplicationObjectEvents.OnDialogOpen
        Public Event OnOpenRemotePanelDialog(PartProg As PartProgram, DialogId As Integer, hWnd As Integer, Message As String, BtnId1 As Integer, BtnId2 As Integer, BtnId3 As Integer, BtnId4 As Integer, DefaultBtn As Integer) Implements ApplicationObjectEvents.OnOpenRemotePanelDialog
        Public Event OnQuickFeatureSelection(QuickFeatureSelection As QuickFeatureSelection) Implements ApplicationObjectEvents.OnQuickFeatureSelection
        Public Event OnObjectAboutToExecute(PartProg As PartProgram, Cmmd As Command) Implements ApplicationObjectEvents.OnObjectAboutToExecute

        Friend Sub RaiseOpen(pp As PartProgram)
            RaiseEvent OnOpenPartProgram(pp)
        End Sub
        Friend Sub RaiseClose(pp As PartProgram)
            RaiseEvent OnClosePartProgram(pp)
        End Sub
        Friend Sub RaiseClosingApplication(userExit As Boolean, lockCount As Integer)
            RaiseEvent OnClosingApplication(userExit, lockCount)
        End Sub
        Friend Sub RaiseAboutToExecute(pp As PartProgram, cmd As Command)
            RaiseEvent OnObjectAboutToExecute(pp, cmd)
        End Sub
    End Class

    Partial Public Class PartProgramsClass
        Implements PartPrograms

        Private ReadOnly _app As ApplicationClass
        Private ReadOnly _list As New List(Of PartProgramClass)

        Friend Sub New(app As ApplicationClass)
            _app = app
        End Sub

        Public ReadOnly Property Application As Application Implements IPartPrograms.Application, IPartPrograms.Parent
            Get
                Return _app
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IPartPrograms.Count
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Opens (or, when already open, returns) the program with that file name and activates it.</summary>
        Public Function Open(FileName As String, MachineName As String) As PartProgram Implements IPartPrograms.Open
            Dim pp = _list.Find(Function(p) String.Equals(p.FullName, FileName, StringComparison.OrdinalIgnoreCase))
            ' A file name that is not yet open gives a new empty program holding only its start
            ' alignment, with Units left at the enum's default, rather than a program loaded from
            ' that file.
            If pp Is Nothing Then Return Add(FileName, Nothing, MachineName, Nothing)
            _app.ActivePartProgram = pp
            Return pp
        End Function

        ''' <summary>A new program with that file name (holding only its start alignment), made active.</summary>
        Public Function Add(Name As String, Units As UNITTYPE, Machine As String, ProbeFile As String) As PartProgram Implements IPartPrograms.Add
            Dim pp As New PartProgramClass(_app, Me, Name) With {.Units = Units}
            _list.Add(pp)
            _app.ActivePartProgram = pp
            _app.Events.RaiseOpen(pp)
            Return pp
        End Function

        ''' <summary>1-based index, or full name or name (any case); Nothing when absent.</summary>
        Public Function Item(Num As Object) As PartProgram Implements IPartPrograms.Item, IPartPrograms._Item
            If TypeOf Num Is String Then
                Return _list.Find(Function(p) String.Equals(p.FullName, CStr(Num), StringComparison.OrdinalIgnoreCase) OrElse
                                              String.Equals(p.Name, CStr(Num), StringComparison.OrdinalIgnoreCase))
            End If
            Dim i As Integer = CInt(Num)
            If i < 1 OrElse i > _list.Count Then Return Nothing
            Return _list(i - 1)
        End Function

        Public Function Remove(Num As Object) As Boolean Implements IPartPrograms.Remove
            Dim pp = TryCast(Item(Num), PartProgramClass)
            If pp Is Nothing Then Return False
            pp.Close()
            Return True
        End Function

        Public Sub CloseAll() Implements IPartPrograms.CloseAll
            For Each pp In _list.ToList()
                pp.Close()
            Next
        End Sub

        Friend Sub Closed(pp As PartProgramClass)
            _list.Remove(pp)
            If _app.ActivePartProgram Is pp Then _app.ActivePartProgram = _list.LastOrDefault()
            _app.Events.RaiseClose(pp)
        End Sub
    End Class

    Partial Public Class PartProgramClass
        Implements PartProgram

        Private ReadOnly _app As ApplicationClass
        Private ReadOnly _parent As PartProgramsClass
        Private ReadOnly _commands As CommandsClass

        ''' <summary>Values GETSETTING(name) answers (e.g. "Retract", "Prehit").</summary>
        Public ReadOnly Settings As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>Values PROBEDATA(name) answers (e.g. "TDIAM", "ID").</summary>
        Public ReadOnly ProbeData As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(app As ApplicationClass, parent As PartProgramsClass, fileName As String)
            _app = app
            _parent = parent
            _commands = New CommandsClass(Me)
            FullName = fileName
            ' As in the measuring software, a program starts with a start alignment (identity matrices).
            _commands.Add(OBTYPE.START_ALIGN, True).ID = "A0"
            IsModified = False
        End Sub

        Friend ReadOnly Property AppObject As ApplicationClass
            Get
                Return _app
            End Get
        End Property

        Public Property FullName As String Implements IPartProgram.FullName

        ''' <summary>The file name without its folder (Windows or Unix separators).</summary>
        Public ReadOnly Property Name As String Implements IPartProgram.Name
            Get
                Dim s = If(FullName, "")
                Return s.Substring(s.LastIndexOfAny({"\"c, "/"c}) + 1)
            End Get
        End Property

        Public ReadOnly Property Path As String Implements IPartProgram.Path
            Get
                Dim s = If(FullName, "")
                Return s.Substring(0, s.LastIndexOfAny({"\"c, "/"c}) + 1)
            End Get
        End Property

        Private _probes As ProbesClass
        Public ReadOnly Property Probes As Probes Implements IPartProgram.Probes
            Get
                If _probes Is Nothing Then _probes = New ProbesClass(Me)
                Return _probes
            End Get
        End Property

        Public ReadOnly Property Commands As Commands Implements IPartProgram.Commands
            Get
                Return _commands
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements IPartProgram.Application
            Get
                Return _app
            End Get
        End Property

        Public ReadOnly Property Parent As PartPrograms Implements IPartProgram.Parent
            Get
                Return _parent
            End Get
        End Property

        Public Property IsModified As Boolean Implements IPartProgram.IsModified

        Public Function Save() As Boolean Implements IPartProgram.Save
            ' Save only clears IsModified and reports success without writing anything, unlike the
            ' real library, which writes the part program file.
            IsModified = False
            Return True
        End Function

        Public Function SaveAs(FileName As String) As Boolean Implements IPartProgram.SaveAs
            FullName = FileName
            Return Save()
        End Function

        Public Sub Close() Implements IPartProgram.Close
            _parent.Closed(Me)
        End Sub

        Public Function Quit() As Boolean Implements IPartProgram.Quit
            Close()
            Return True
        End Function

        Public Sub Activate() Implements IPartProgram.Activate
            _app.ActivePartProgram = Me
        End Sub

        ''' <summary>Runs through the commands, raising the execution events; the model measures nothing.</summary>
        Public Function EXECUTE() As Boolean Implements IPartProgram.EXECUTE
            RaiseEvent OnStartExecution(0)
            For i = 1 To _commands.Count
                Dim cmd = _commands.Item(i)
                Dim canExecute As Integer = 1
                _app.Events.RaiseAboutToExecute(Me, cmd)
                RaiseEvent OnObjectAboutToExecute(cmd, canExecute)
                RaiseEvent OnObjectExecuted(cmd, 1)
            Next
            RaiseEvent OnEndExecution()
            Return True
        End Function
    End Class

End Namespace
