' Wraps a PC-DMIS master-slave dialog object behind the IMasterSlaveDialog interface, so callers
' can hold the wrapper wherever the interface is expected. Every property getter and setter, and
' the Calibrate call, forward straight to the one dialog object stored at construction. The
' wrapper keeps no copies of its own, so reads reflect the dialog's current state and writes reach
' it at once.
Imports Common.PCDWrapper.Enumerations
Imports PCDLRN

''' <summary>
''' Das Interface stellt die Master-Slave Funktionalität von PC-DMIS zur Verfügung.
''' </summary>
Public Class ClsMasterSlaveDlgWrapper
    Implements PCDLRN.IMasterSlaveDialog

    ''' <summary>
    ''' Leaves the dialog field Nothing, and because that field is ReadOnly it cannot be set later.
    ''' The members can only be used on instances built with the other constructor.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' The dialog passed in becomes the target of every forwarded member for the life of the
    ''' wrapper.
    ''' </summary>
    Sub New(_MasterSlaveDlg As PCDLRN.MasterSlaveDlg)
        ' The caption is built before the Try so the catch block can title its message box with
        ' the class and constructor, e.g. "ClsMasterSlaveDlgWrapper - Sub New()".
        Dim MethodeBase As String = String.Format("{0} - Sub New()", ConstClassName)

        Try
            MasterSlaveDlg = _MasterSlaveDlg

        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown, so the constructor returns
            ' normally even when it fails.
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub

    Private Const ConstClassName As String = "ClsMasterSlaveDlgWrapper"
    ''' <summary>
    ''' ReadOnly means it is assigned only in a constructor, so one wrapper stays bound to one
    ''' dialog.
    ''' </summary>
    Private ReadOnly MasterSlaveDlg As MasterSlaveDlg

    Public Property Application As Application Implements IMasterSlaveDialog.Application
        Get
            Return MasterSlaveDlg.Application
        End Get
        Set(value As Application)
            MasterSlaveDlg.Application = value
        End Set
    End Property

    Public Property Parent As Application Implements IMasterSlaveDialog.Parent
        Get
            Return MasterSlaveDlg.Parent
        End Get
        Set(value As Application)
            MasterSlaveDlg.Parent = value
        End Set
    End Property

    Public Property MeasuringArm As ENUM_MASTERSLAVEDIALOG_MEASUREARM Implements IMasterSlaveDialog.MeasuringArm
        Get
            Return MasterSlaveDlg.MeasuringArm
        End Get
        Set(value As ENUM_MASTERSLAVEDIALOG_MEASUREARM)
            MasterSlaveDlg.MeasuringArm = value
        End Set
    End Property

    Public Property DCC As ENUM_MASTERSLAVEDIALOG_MEASUREDCC Implements IMasterSlaveDialog.DCC
        Get
            Return MasterSlaveDlg.DCC
        End Get
        Set(value As ENUM_MASTERSLAVEDIALOG_MEASUREDCC)
            MasterSlaveDlg.DCC = value
        End Set
    End Property

    Public Property Position As PointData Implements IMasterSlaveDialog.Position
        Get
            Return MasterSlaveDlg.Position
        End Get
        Set(value As PointData)
            MasterSlaveDlg.Position = value
        End Set
    End Property

    Public Property MasterProbe As String Implements IMasterSlaveDialog.MasterProbe
        Get
            Return MasterSlaveDlg.MasterProbe
        End Get
        Set(value As String)
            MasterSlaveDlg.MasterProbe = value
        End Set
    End Property

    Public Property MasterTip As String Implements IMasterSlaveDialog.MasterTip
        Get
            Return MasterSlaveDlg.MasterTip
        End Get
        Set(value As String)
            MasterSlaveDlg.MasterTip = value
        End Set
    End Property

    Public Property SlaveProbe As String Implements IMasterSlaveDialog.SlaveProbe
        Get
            Return MasterSlaveDlg.SlaveProbe
        End Get
        Set(value As String)
            MasterSlaveDlg.SlaveProbe = value
        End Set
    End Property

    Public Property SlaveTip As String Implements IMasterSlaveDialog.SlaveTip
        Get
            Return MasterSlaveDlg.SlaveTip
        End Get
        Set(value As String)
            MasterSlaveDlg.SlaveTip = value
        End Set
    End Property

    Public Property tool As String Implements IMasterSlaveDialog.tool
        Get
            Return MasterSlaveDlg.tool
        End Get
        Set(value As String)
            MasterSlaveDlg.tool = value
        End Set
    End Property

    Public Property Visible As Boolean Implements IMasterSlaveDialog.Visible
        Get
            Return MasterSlaveDlg.Visible
        End Get
        Set(value As Boolean)
            MasterSlaveDlg.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the dialog's own Calibrate result unchanged; the wrapper adds no interpretation of
    ''' the integer.
    ''' </summary>
    Public Function Calibrate() As Integer Implements IMasterSlaveDialog.Calibrate
        Return MasterSlaveDlg.Calibrate()
    End Function
End Class
