' Reads licensing settings from the 32-bit view of HKEY_LOCAL_MACHINE under a caller-supplied
' key's Licensing subkey, and wraps a per-module license check in a bindable object. The
' constructor of QuavoRioClass stores its inputs, then asks
' QuavoRioHelper.GetLicenseForModuleNumber for the module. It copies the two nullable flags into
' IsPresentOnLMS and IsPresentOnDongle only when that call returns true. IsLicensePresent combines
' those flags, and the setters report changes through PropertyChanged so WPF bindings can refresh.
Imports System.ComponentModel
Imports System.Windows

Public Class ConfiguratorLogic

    Public Shared Function GetUseLMS(regKey As String) As Boolean

        Dim bRet As Boolean = False

        Try
            ' The key is opened in the 32-bit registry view, so on 64-bit Windows the value is
            ' read from the redirected 32-bit branch.
            Dim sRegKey As String = regKey
            sRegKey += "\\Licensing"

            Dim myHive As Microsoft.Win32.RegistryHive = Microsoft.Win32.RegistryHive.LocalMachine
            Dim myView As Microsoft.Win32.RegistryView = Microsoft.Win32.RegistryView.Registry32

            Dim regKeyResult As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(myHive, myView).OpenSubKey(sRegKey, False)
            ' A missing subkey makes OpenSubKey return Nothing, so reading Name here throws and
            ' the Catch turns that into False.
            Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "Key : " & regKeyResult.Name))

            If regKeyResult IsNot Nothing Then
                ' A missing UseLMSLicensing value gives Nothing, so ToString throws and the result
                ' is False.
                Dim val As String = regKeyResult.GetValue("UseLMSLicensing").ToString
                Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "UseLMSLicensing : " & val))

                Dim intValue As Integer = 0
                If Integer.TryParse(val, intValue) Then
                    ' Any nonzero integer is True. For example "1" gives True, "0" gives False,
                    ' and "yes" fails TryParse so bRet stays False.
                    bRet = Convert.ToBoolean(intValue)
                    Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "Returns : " & bRet))
                End If
            End If
        Catch
            ' Every failure, including a missing key or value, reads as "do not use LMS".
            bRet = False
        End Try

        Return bRet
    End Function

    Public Shared Function GetLicenseServer(regKey As String) As String
        Dim licenseServer As String = String.Empty

        ' This line is outside the Try, so a Nothing regKey throws to the caller instead of
        ' yielding an empty string.
        Dim regKeyName As String = regKey.ToString + "\\Licensing"

        Try
            Dim regKeyResult As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).OpenSubKey(regKeyName, False)

            If regKeyResult IsNot Nothing Then
                ' The raw value text is returned unparsed. A missing value throws on ToString, and
                ' the Catch then returns an empty string.
                licenseServer = regKeyResult.GetValue("LmsLicenseServers").ToString
            End If

        Catch
            licenseServer = String.Empty
        End Try

        Return licenseServer
    End Function
End Class

Public Class QuavoRioClass

    Implements System.ComponentModel.INotifyPropertyChanged

#Region "Constructor"

    ''' <summary>
    ''' QuavoRioClass
    ''' </summary>
    Const ConstClassName = "QuavoRioClass"

    ''' <summary>
    ''' QuavoRioClass
    ''' </summary>
    Public Sub New()

        'Empty implementation

    End Sub

    ''' <summary>
    ''' QuavoRioClass
    ''' </summary>
    Public Sub New(_modulNummer As Integer, _serverName As String, _licenseReaderApplication As String, _enumReadOrder As ENUM_READ_LICENSE)

        ' Used as the trace prefix and as the caption of the warning box.
        Dim strFunctionName As String = String.Format("{0} - Sub New()", ConstClassName)

        Try
            Trace.WriteLine("+--------------------------------------------------------------------")
            Trace.WriteLine(String.Format("{0} - Read License for module number: {1}", ConstClassName, _modulNummer))
            Trace.WriteLine("+--------------------------------------------------------------------")

            ' Writing the field directly skips the ModuleNumber change event during construction.
            _ModuleNumber = _modulNummer
            Me.ReadOrder = _enumReadOrder

            Me.LicenseReaderApp = _licenseReaderApplication
            Me.ServerName = _serverName

            Trace.WriteLine(strFunctionName)

            Dim bLicenseOnLMS As Boolean? = Nothing
            Dim bLicenseOnDongle As Boolean? = Nothing

            ' The helper decides the outcome and the read order. ReadOk records whether the read
            ' succeeded, independent of whether a license was found.
            ReadOk = QuavoRioHelper.GetLicenseForModuleNumber(_modulNummer, _serverName, _licenseReaderApplication, bLicenseOnLMS, bLicenseOnDongle, _enumReadOrder)

            ' On failure both presence flags stay Nothing, which IsLicensePresent treats as
            ' absent.
            If ReadOk Then
                IsPresentOnLMS = bLicenseOnLMS
                IsPresentOnDongle = bLicenseOnDongle

                Trace.WriteLine(strFunctionName)

                Trace.WriteLine($"ReadOk = {ReadOk}")
                Trace.WriteLine($"IsPresentOnLMS = {IsPresentOnLMS}")
                Trace.WriteLine($"IsPresentOnDongle = {IsPresentOnDongle}")
            End If

            ' These events are raised whether or not the read succeeded. On success, the setters
            ' have already raised them once.
            OnPropertyChanged("IsPresentOnLMS")
            OnPropertyChanged("IsPresentOnDongle")

        Catch ex As Exception
            ' Exceptions are shown to the user, not rethrown. The object still exists with
            ' whatever fields were set before the failure.
            MessageBox.Show(ex.Message, strFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

#End Region

#Region "Properties"

    Private _ModuleNumber As Integer

    Public Property ModuleNumber As Integer
        Get
            Return _ModuleNumber
        End Get
        Set(value As Integer)
            _ModuleNumber = value
            OnPropertyChanged("ModuleNumber")
        End Set
    End Property

    Public ReadOnly Property ModuleName As String
        Get
            Dim sRet As String = String.Empty

            ' Only 72 and 127 have labels, and any other number gives an empty string. No change
            ' event is raised for ModuleName when ModuleNumber changes.
            Select Case _ModuleNumber
                Case 72 : sRet = "(ROY-NORDAUTO-MESS)"
                Case 127 : sRet = "(ROY-CSV)"
            End Select

            Return sRet
        End Get
    End Property

    Private _LicenseReaderApp As String

    Public Property LicenseReaderApp As String
        Get
            Return _LicenseReaderApp
        End Get
        Set(value As String)
            _LicenseReaderApp = value
            OnPropertyChanged("LicenseReaderApp")
        End Set
    End Property

    Private _ReadOk As Boolean

    ''' <summary>
    ''' ReadOk
    ''' </summary>
    Public Property ReadOk As Boolean
        Get
            Return _ReadOk
        End Get
        Set(ByVal value As Boolean)
            ' No change notification is raised, so bindings do not see later updates.
            _ReadOk = value
        End Set
    End Property

    Private _ServerName As String

    Public Property ServerName As String
        Get
            Return _ServerName
        End Get
        Set(value As String)
            _ServerName = value
        End Set
    End Property

    Private _ReadOrder As ENUM_READ_LICENSE

    Public Property ReadOrder As ENUM_READ_LICENSE
        Get
            Return _ReadOrder
        End Get
        Set(value As ENUM_READ_LICENSE)
            _ReadOrder = value
        End Set
    End Property

    Private _IsPresentOnLMS As Nullable(Of Boolean) = Nothing

    Public Property IsPresentOnLMS As Nullable(Of Boolean)
        Get
            Return _IsPresentOnLMS
        End Get
        Set(value As Nullable(Of Boolean))
            _IsPresentOnLMS = value
            OnPropertyChanged("IsPresentOnLMS")
        End Set
    End Property

    Private _IsPresentOnDongle As Nullable(Of Boolean) = Nothing

    Public Property IsPresentOnDongle As Nullable(Of Boolean)
        Get
            Return _IsPresentOnDongle
        End Get
        Set(value As Nullable(Of Boolean))
            _IsPresentOnDongle = value
            OnPropertyChanged("IsPresentOnDongle")
        End Set
    End Property

    Private _IsPresentOnHull As Nullable(Of Boolean) = Nothing

    ''' <summary>
    ''' The constructor does not set this value, and IsLicensePresent does not count it.
    ''' </summary>
    Public Property IsPresentOnHull As Nullable(Of Boolean)
        Get
            Return _IsPresentOnHull
        End Get
        Set(value As Nullable(Of Boolean))
            _IsPresentOnHull = value
            OnPropertyChanged("IsPresentOnHull")
        End Set
    End Property

    Public ReadOnly Property IsLicensePresent As Boolean
        Get
            ' GetValueOrDefault maps Nothing to False. LMS Nothing with dongle True gives True,
            ' and both Nothing gives False. This value is computed on each read and raises no
            ' change event.
            Dim bRet As Boolean = CType(IIf(IsPresentOnLMS.GetValueOrDefault() OrElse IsPresentOnDongle.GetValueOrDefault(), True, False), Boolean)
            Return bRet
        End Get
    End Property

#End Region

#Region "Property changed event"

    ''' <summary>
    ''' Callers pass the property name as a string, so it must match the property exactly for
    ''' bindings to react.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

#End Region

End Class
