' Wraps a PC-DMIS ApplicationSettings object behind the same interface, so callers can hold the
' wrapper instead of the raw settings. The constructor stores the object once; each property and
' GetWarningReturnVal then forward reads, writes and calls to it and return its results unchanged,
' with nothing cached locally. The stored object is read-only after construction, so a wrapper
' built without it cannot forward anything.
Imports System.ComponentModel
Imports System.Windows
Imports PCDLRN


Public Class ClsApplicationSettingsWrapped
    Implements ApplicationSettings
    Implements INotifyPropertyChanged

#Region "Constants"
    ''' <summary>
    ''' Name of the Class
    ''' used for error handling
    ''' </summary>
    ''' <remarks></remarks>
    Const ConstClassName As String = "ClsApplicationSettingsWrapped"
#End Region 'Constants

#Region "Properties"

    ''' <summary>
    ''' Access to the Application Settings
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly ApplicationSettings As ApplicationSettings

#End Region 'Properties


#Region "Constructor"
    ''' <summary>
    ''' Leaves the wrapped settings Nothing, so any forwarding member used afterwards fails with a
    ''' null reference.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal _ApplicationSettings As ApplicationSettings)
        Dim CurrentProcedureName As String = String.Format("{0} - Sub New()", ConstClassName)
        ' A plain field assignment with no Nothing check; any exception is reported in a warning
        ' box captioned with the class name and is not rethrown.
        Try
            Me.ApplicationSettings = _ApplicationSettings
        Catch ex As Exception
            MessageBox.Show(ex.Message, CurrentProcedureName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#End Region 'Constructor

#Region "New Method"
    ''' <summary>
    ''' Raised only through OnPropertyChanged; the setters here do not call it, so change
    ''' notifications come only from a derived class that does.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
    Public Overrides Function ToString() As String
        ' Returns Object's default text, which is the wrapper's full type name, not any setting
        ' value.
        Return MyBase.ToString
    End Function

    Public Property WarnOkMovPh9() As Integer Implements IApplicationSettings.WarnOkMovPh9
        Get
            ' Each Warn and WarningDefault property reads and writes the wrapped Integer setting
            ' directly, so the next read returns whatever the wrapped object then holds.
            Return Me.ApplicationSettings.WarnOkMovPh9
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarnOkMovPh9 = value
        End Set
    End Property

    Public Property WarnOkRotPh9() As Integer Implements IApplicationSettings.WarnOkRotPh9
        Get
            Return Me.ApplicationSettings.WarnOkRotPh9
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarnOkRotPh9 = value
        End Set
    End Property

    Public Property WarningDefaultOkRotPh9() As Integer Implements IApplicationSettings.WarningDefaultOkRotPh9
        Get
            Return Me.ApplicationSettings.WarningDefaultOkRotPh9
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarningDefaultOkRotPh9 = value
        End Set
    End Property

    Public Property WarnNoSavePrg() As Integer Implements IApplicationSettings.WarnNoSavePrg
        Get
            Return Me.ApplicationSettings.WarnNoSavePrg
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarnNoSavePrg = value
        End Set
    End Property

    Public Property WarnOverwritingAlignment() As Integer Implements IApplicationSettings.WarnOverwritingAlignment
        Get
            Return Me.ApplicationSettings.WarnOverwritingAlignment
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarnOverwritingAlignment = value
        End Set
    End Property

    Public Property WarningDefaultNoSavePrg() As Integer Implements IApplicationSettings.WarningDefaultNoSavePrg
        Get
            Return Me.ApplicationSettings.WarningDefaultNoSavePrg
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarningDefaultNoSavePrg = value
        End Set
    End Property

    Public Property WarningDefaultOverwritingAlignment() As Integer Implements IApplicationSettings.WarningDefaultOverwritingAlignment
        Get
            Return Me.ApplicationSettings.WarningDefaultOverwritingAlignment
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarningDefaultOverwritingAlignment = value
        End Set
    End Property

    Public Property WarnOKUsePh9() As Integer Implements IApplicationSettings.WarnOKUsePh9
        Get
            Return Me.ApplicationSettings.WarnOKUsePh9
        End Get
        Set(ByVal value As Integer)
            ApplicationSettings.WarnOKUsePh9 = value
        End Set
    End Property

    Function GetWarningReturnVal(ByVal nIDPrompt As UInteger, ByVal defaultVal As UInteger) As UInteger _
        Implements IApplicationSettings.GetWarningReturnVal
        ' Both UInteger arguments are forwarded unchanged and the wrapped object's result is
        ' returned as is; the wrapper does not interpret the prompt ID or the default.
        Return ApplicationSettings.GetWarningReturnVal(nIDPrompt, defaultVal)
    End Function

    Public Property LaunchTempCompDlg() As Boolean Implements IApplicationSettings.LaunchTempCompDlg
        Get
            ' This Boolean setting is forwarded the same way as the integer settings above, with
            ' no local state.
            Return Me.ApplicationSettings.LaunchTempCompDlg
        End Get
        Set(ByVal value As Boolean)
            ApplicationSettings.LaunchTempCompDlg = value
        End Set
    End Property

#End Region 'New Method


End Class
