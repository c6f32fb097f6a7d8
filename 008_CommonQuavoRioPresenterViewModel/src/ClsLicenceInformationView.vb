' Builds a dockable pane view model that carries licence information for display: two QuavoRio
' licence modules, a hull licence presenter, PCD info derived from the application's full name,
' and a licence wrapper around the PCD application. The constructor stores the passed-in objects
' first, then sets the pane's icon, title and closability, and finally creates the wrapper.
' Exceptions during construction are shown in a message box instead of being thrown, so any steps
' after the failing one are skipped. Closing runs through a lazily created command that broadcasts
' a close message carrying this pane's type.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Media
Imports CommunityToolkit.Mvvm
Imports CommunityToolkit.Mvvm.Messaging


Public Class ClsLicenceInformationView
    Inherits AvalonDock.Presentation.ViewModel.PaneViewModel

    Private Const ConstClassName As String = "ClsLicenceInformationView"

    Private _PCDInfo As Common.PCDInfo.ClsPCDInfo

    Private _LicenseModuleCSV As Common.QuavoRio.QuavoRioClass

    Private _LicenseModuleIXVIVAN As Common.QuavoRio.QuavoRioClass

    Private _PCDLmsLicenseWrapper As Common.PCDWrapper.ClsPCDLmsLicenseWrapper

    Private _HullLicensePresenter As Common.QuavoRio.HullLicenseViewModel

    ''' <summary>
    ''' Parameterless constructor leaves every field Nothing; only the other constructor fills them.
    ''' </summary>
    Sub New()

    End Sub


    ''' <summary>
    ''' The parameters carry the same names as the fields, so the body must qualify with Me. to
    ''' assign a field; an unqualified name refers to the parameter.
    ''' </summary>
    Public Sub New(_LicenseModuleCSV As Common.QuavoRio.QuavoRioClass, _LicenseModuleIXVIVAN As Common.QuavoRio.QuavoRioClass, _HullLicensePresenter As Common.QuavoRio.HullLicenseViewModel, _PaneTitle As String, _Pcd As PCDLRN.Application)
        Dim ConstTitle As String = $"{CONSTCLASSNAME} - Sub New()"
        Try
            'Important: Save parameter
            Me._HullLicensePresenter = _HullLicensePresenter
            Me._LicenseModuleIXVIVAN = _LicenseModuleIXVIVAN
            Me._LicenseModuleCSV = _LicenseModuleCSV


            Me.PCDInfo = New Common.PCDInfo.ClsPCDInfo(_Pcd.FullName)

            Dim _imgsc As ImageSourceConverter = New ImageSourceConverter()
            ' The pack URI resolves Lizenz.png as an application resource; TryCast yields Nothing
            ' instead of throwing if the converted object is not an ImageSource.
            Me.IconSource = TryCast(_imgsc.ConvertFromInvariantString("pack://application:,,,/Images/Lizenz.png"), ImageSource)

            Me.Title = _PaneTitle

            ' ---------------------------------------------------
            ' ##########  AvalonDock  #########################
            ' AvalonDock.PaneViewModel
            Me.CanClose = True
            ' ---------------------------------------------------
            Trace.WriteLine(String.Format("{0} - Step 1", CONSTCLASSNAME))

            'Zugriff auf den PCD-Server
            If _Pcd IsNot Nothing Then
                Trace.WriteLine(String.Format("{0} - Step 2", CONSTCLASSNAME))

                ' Assigned through the property rather than the field so that a change
                ' notification is raised for bound views.
                Me.PCDLmsLicenseWrapper = New Common.PCDWrapper.ClsPCDLmsLicenseWrapper(_Pcd)

                Trace.WriteLine(String.Format("{0} - Step 3", CONSTCLASSNAME))
            End If

        Catch ex As Exception
            ' Failures are reported in a message box titled with the class name and "Sub New()",
            ' so the caller still receives an instance.
            MessageBox.Show(ex.Message, ConstTitle, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Sub

    Public Property PCDInfo() As Common.PCDInfo.ClsPCDInfo
        Get
            Return Me._PCDInfo
        End Get
        Set(ByVal value As Common.PCDInfo.ClsPCDInfo)
            Me._PCDInfo = value
        End Set
    End Property

    Public ReadOnly Property LicenseModuleCSV As Common.QuavoRio.QuavoRioClass
        Get
            Return Me._LicenseModuleCSV
        End Get
    End Property

    Public ReadOnly Property LicenseModuleIXVIVAN As Common.QuavoRio.QuavoRioClass
        Get
            Return Me._LicenseModuleIXVIVAN
        End Get
    End Property

    ''' <summary>
    ''' This is the only property here whose setter raises a change notification; PCDInfo has a
    ''' public setter but raises none.
    ''' </summary>
    Public Property PCDLmsLicenseWrapper As Common.PCDWrapper.ClsPCDLmsLicenseWrapper
        Get
            Return _PCDLmsLicenseWrapper
        End Get
        Set(value As Common.PCDWrapper.ClsPCDLmsLicenseWrapper)
            _PCDLmsLicenseWrapper = value
            OnPropertyChanged("PCDLmsLicenseWrapper")
        End Set
    End Property

    Public ReadOnly Property HullLicensePresenter As Common.QuavoRio.HullLicenseViewModel
        Get
            Return _HullLicensePresenter
        End Get
    End Property

#Region "AvalonDock"

    ''' <summary>
    ''' Browsable(False) keeps the backing field out of property grids and designers.
    ''' </summary>
    <Browsable(False)>
    Protected _Command_CloseDocument As AvalonDock.Presentation.RelayCommand.RelayCommand

    Public ReadOnly Property Command_CloseDocument As AvalonDock.Presentation.RelayCommand.RelayCommand
        Get
            ' Created on first read and then cached, so every binding gets the same command
            ' instance.
            If _Command_CloseDocument Is Nothing Then
                _Command_CloseDocument = New AvalonDock.Presentation.RelayCommand.RelayCommand(Sub(Obj)
                                                                                                   ' The message carries this pane's runtime type so
                                                                                                   ' receivers can tell which pane to close; the
                                                                                                   ' weak-reference messenger does not keep recipients
                                                                                                   ' alive.
                                                                                                   Dim MsgClosePane As New AvalonDock.Presentation.Messages.ClosePaneMessage(Me.GetType)
                                                                                                   Messaging.WeakReferenceMessenger.Default.Send(MsgClosePane)
                                                                                               End Sub,
                                                                                               Function(a)
                                                                                                   ' Can-execute always returns True, so the close
                                                                                                   ' command is never disabled.
                                                                                                   Return True
                                                                                               End Function
                                                                                                        )
            End If

            Return _Command_CloseDocument
        End Get
    End Property


#End Region

End Class
