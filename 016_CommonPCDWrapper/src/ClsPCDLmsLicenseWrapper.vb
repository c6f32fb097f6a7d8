' Exposes the license object of a PC-DMIS application through ILmsLicense. It takes the license
' from the application once at construction and forwards reads to it.
Imports PCDLRN
Public Class ClsPCDLmsLicenseWrapper
    Implements PCDLRN.ILmsLicense


    Sub New()
    End Sub

    Sub New(_Application As Application)
        Dim MethodeBase As String

        Try
            Me.Application = _Application
            ' Order matters: the application must be stored first because the license is read from
            ' it. If that read throws, the message box is shown and the license field stays
            ' Nothing.
            LmsLicense = Me.Application.LmsLicense

        Catch ex As Exception
            MethodeBase = String.Format("{0} - Sub New()", ConstClassName)
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub


    Private Const ConstClassName As String = "ClsPCDLmsLicenseWrapper"
    Private LmsLicense As LmsLicense

    Public Property Application As Application

    Public ReadOnly Property LmsLicenseId As String Implements ILmsLicense.LmsLicenseId
        Get
            Return LmsLicense.LmsLicenseId
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored application, not a value read from the license object.
    ''' </summary>
    Public ReadOnly Property Parent As Application Implements ILmsLicense.Parent
        Get
            Return Application
        End Get
    End Property

    Public ReadOnly Property UseLms As Boolean Implements ILmsLicense.UseLms
        Get
            Return LmsLicense.UseLms
        End Get
    End Property

    Public Property _ID As Integer
        Get
            Return LmsLicense._ID
        End Get
        Set(value As Integer)
            LmsLicense._ID = value
        End Set
    End Property
End Class
