' Wraps a PCDLRN.CadHandle and forwards each ICadHandle property read and write straight to the
' wrapped handle. This lets the wrapper stand in wherever a CadHandle is expected, while its
' ToString gives a readable debugger display. The handle is set by the constructor or by the
' CadHandle property. Until then it is Nothing, and every forwarding member except the Collection
' getter throws.
Option Explicit On
Option Strict On
Imports System.Windows

<DebuggerDisplay("{ToString}")>
Public Class ClsCadHandleWrapper
    Implements PCDLRN.CadHandle

#Region "Felder"

    Private _CadHandle As PCDLRN.CadHandle

#End Region 'Felder

#Region "Methoden"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' An exception while storing the handle is reported in a warning box and not propagated, which
    ''' leaves the wrapper without a handle.
    ''' </summary>
    Public Sub New(_pCadHandle As PCDLRN.CadHandle)
        Try
            CadHandle = _pCadHandle
        Catch ex As Exception
            MessageBox.Show(ex.Message, NameOf(ClsWrapperCADPolyLinesOnSurface), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Overrides Function ToString() As String
        ' Joins the handle's ids, comma-separated in parentheses, for the debugger display; each
        ' value is read through the forwarding properties below.
        Return $"({PartInstanceId},{SubCadId},{CadSequence},{Collection},{Collection})"
    End Function

#End Region 'Methoden

#Region "Eigenschaften"

    <ComponentModel.Browsable(False)>
    Public Property CadHandle As PCDLRN.CadHandle
        Get
            Return _CadHandle
        End Get
        Set(value As PCDLRN.CadHandle)
            _CadHandle = value
        End Set
    End Property

    Public Shadows Property Collection As Integer Implements PCDLRN.ICadHandle.Collection
        Get
            ' Starts at -1, so a failing read, for example with no wrapped handle, yields -1
            ' rather than an exception; the setter has no such guard.
            Dim _Collection As Integer = -1
            Try
                _Collection = CadHandle.Collection
            Catch ex As Exception
            End Try
            Return _Collection
        End Get
        Set(value As Integer)
            CadHandle.Collection = value
        End Set
    End Property

    Public Shadows Property PartInstanceId As Integer Implements PCDLRN.ICadHandle.PartInstanceId
        Get
            Return CadHandle.PartInstanceId
        End Get
        Set(value As Integer)
            CadHandle.PartInstanceId = value
        End Set
    End Property

    Public Shadows Property SubCadId As Integer Implements PCDLRN.ICadHandle.SubCadId
        Get
            Return CadHandle.SubCadId
        End Get
        Set(value As Integer)
            CadHandle.SubCadId = value
        End Set
    End Property

    Public Shadows Property CadSequence As Integer Implements PCDLRN.ICadHandle.CadSequence
        Get
            Return CadHandle.CadSequence
        End Get
        Set(value As Integer)
            CadHandle.CadSequence = value
        End Set
    End Property

#End Region 'Eigenschaften

End Class
