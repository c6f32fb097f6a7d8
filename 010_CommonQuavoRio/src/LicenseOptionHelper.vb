' Wraps an object of any type and reads its licensing properties by name through reflection, so
' callers need no compile-time reference to that type. Each getter returns False or Nothing when
' no object was wrapped.
Imports Microsoft.VisualBasic

Public Class LicenseOptionHelper
    ''' <summary>
    ''' Set only by the constructor; every property getter checks it for Nothing before reflecting
    ''' on it.
    ''' </summary>
    Dim _licenseOption As Object = Nothing

    Public Sub New(licenseOption As Object)
        _licenseOption = licenseOption
    End Sub

    ''' <summary>
    ''' Stored independently of the wrapped object and not read by any other member here.
    ''' </summary>
    Private _ProductName As String
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(value As String)
            _ProductName = value
        End Set
    End Property

    Public ReadOnly Property isLicensed() As Boolean
        Get
            If (_licenseOption Is Nothing) Then
                Return False
            Else
                ' CBool accepts any value convertible to Boolean, not only a Boolean property
                ' result.
                Return CBool(_licenseOption.GetType().InvokeMember("isLicensed", Reflection.BindingFlags.GetProperty, Nothing, _licenseOption, Nothing))
            End If
        End Get
    End Property

    Public ReadOnly Property OptionName() As String
        Get
            If (_licenseOption Is Nothing) Then
                Return Nothing
            Else
                ' DirectCast requires the property to return a String or Nothing; any other type
                ' throws InvalidCastException.
                Return DirectCast(_licenseOption.GetType().InvokeMember("OptionName", Reflection.BindingFlags.GetProperty, Nothing, _licenseOption, Nothing), String)
            End If
        End Get
    End Property

    Public ReadOnly Property OptionTypeName() As String
        Get
            If (_licenseOption Is Nothing) Then
                Return Nothing
            Else
                Return DirectCast(_licenseOption.GetType().InvokeMember("OptionTypeName", Reflection.BindingFlags.GetProperty, Nothing, _licenseOption, Nothing), String)
            End If
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' With no wrapped object both values are Nothing, which String.Format renders as empty,
        ' giving " ()".
        Return String.Format("{0} ({1})", OptionName, OptionTypeName)
    End Function

End Class
