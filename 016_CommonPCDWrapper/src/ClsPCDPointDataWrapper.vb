Imports Common.PCDWrapper.Interfaces
Imports System.Runtime.InteropServices
Imports PCDLRN
Imports Common.Math.SOLLETIX

''' <summary>
''' Wraps a PCDLRN PointData. Unless one is passed in, the COM object is created lazily on first
''' member access.
''' </summary>
Public Class ClsPCDPointDataWrapper
    Implements PCDLRN.PointData

    Private Const ConstClassName As String = "ClsPCDPointDataWrapper"

    ''' <summary>
    ''' Hidden in the debugger. Watching PointData instead runs its getter, which can create the
    ''' COM object.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _PointData As PCDLRN.PointData

    Sub New()
    End Sub

    ''' <summary>
    ''' Erstellt einen neuen PointData Wrapper und verbindet dies mit XYZ Wert
    ''' </summary>
    ''' <param name="X">X Wert kann in PCDmm oder PCDInch sein Abhängig vom Scope</param>
    ''' <param name="Y">Y Wert kann in PCDmm oder PCDInch sein Abhängig vom Scope</param>
    ''' <param name="Z">Z Wert kann in PCDmm oder PCDInch sein Abhängig vom Scope</param>
    Sub New(X As Double, Y As Double, Z As Double)
        ' The first PointData access creates the COM object, so X, Y and Z are written into a
        ' new point.
        Try
            PointData.X = X
            PointData.Y = Y
            PointData.Z = Z

        Catch ex As Exception
            Dim MethodeBase As String = String.Format("{0} - Sub New(X,Y,Z)", ConstClassName)
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Konvertiert ein PCDPointData Object in ein Wrapper Pointdata Object
    ''' </summary>
    Sub New(_pointData As PCDLRN.PointData)
        PointData = _pointData
    End Sub

    ''' <summary>
    ''' Konvertiert ein SOLLETIXPoint Objekt in ein Wrapper Object
    ''' </summary>
    Sub New(_SolletixPoint As Common.Math.SOLLETIX.Point)
        PointData = _SolletixPoint.ToPCDPointData()
    End Sub


    ''' <summary>
    ''' PCDPint Wrapper Objekt auch für konvertierung im Konstructor
    ''' </summary>
    Public Property PointData As PCDLRN.PointData
        Get
            ' A wrapper from Sub New(), or one after FinalReleasePointDataComObject, gets a
            ' new COM object on its next member access.
            If _PointData Is Nothing Then
                _PointData = CreateObject("PCDLRN.PointData")
            End If
            Return _PointData
        End Get
        Set(value As PCDLRN.PointData)
            _PointData = value
        End Set
    End Property

    Public Property I As Double Implements IPoint.I
        Get
            Return PointData.I
        End Get
        Set(value As Double)
            PointData.I = value
        End Set
    End Property

    Public Property J As Double Implements IPoint.J
        Get
            Return PointData.J
        End Get
        Set(value As Double)
            PointData.J = value
        End Set
    End Property


    Public Property K As Double Implements IPoint.K
        Get
            Return PointData.K
        End Get
        Set(value As Double)
            PointData.K = value
        End Set
    End Property

    Public Sub IJK(I As Double, J As Double, K As Double) Implements IPoint.IJK
        PointData.I = I
        PointData.J = J
        PointData.K = K
    End Sub

    Public Sub IJK(_SOLLETIXVector As Vektor3)
        PointData.I = _SOLLETIXVector.I
        PointData.J = _SOLLETIXVector.J
        PointData.K = _SOLLETIXVector.K
    End Sub

    Public Property X As Double Implements IPoint.X
        Get
            Return PointData.X
        End Get
        Set(value As Double)
            PointData.X = value
        End Set
    End Property

    Public Property Y As Double Implements IPoint.Y
        Get
            Return PointData.Y
        End Get
        Set(value As Double)
            PointData.Y = value
        End Set
    End Property

    Public Property Z As Double Implements IPoint.Z
        Get
            Return PointData.Z
        End Get
        Set(value As Double)
            PointData.Z = value
        End Set
    End Property

    Public Sub XYZ(X As Double, Y As Double, Z As Double) Implements IPoint.XYZ
        PointData.X = X
        PointData.Y = Y
        PointData.Z = Z
    End Sub

    Public Sub XYZ(_SOLLETIXPoint As Common.Math.SOLLETIX.Point)
        PointData.X = _SOLLETIXPoint.X
        PointData.Y = _SOLLETIXPoint.Y
        PointData.Z = _SOLLETIXPoint.Z
    End Sub

    ''' <summary>
    ''' Releases all .NET references to the COM object at once. Any other variable holding the
    ''' same object, such as the one given to Sub New(PointData), becomes unusable. The next
    ''' access creates a new point, so earlier values are lost.
    ''' </summary>
    Public Sub FinalReleasePointDataComObject()
        If Not _PointData Is Nothing Then
            Marshal.FinalReleaseComObject(_PointData)
            _PointData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Konvertiert die Wrapper PCD Pointdata nach SOLLETIX Vektor3 -> Unabhänig vom Scope (X = mm und nicht Inch)
    ''' </summary>
    Public Function ToVector() As Vektor3
        Dim RetVal As New Vektor3

        Try
            ' Copies the position X, Y, Z into the vector's I, J, K. The I, J, K of this point
            ' are not used.
            RetVal.IJK(X, Y, Z)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, " Wrapper_PCDPointData - ToVector()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try

        ' After a failure, the vector is returned as far as it was filled.
        Return RetVal
    End Function

    ''' <summary>
    ''' Konvertiert die Wrapper PCD Pointdata nach SOLLETIX Point -> Unabhänig vom Scope (X = mm und nicht Inch)
    ''' </summary>
    Public Function ToPoint() As Common.Math.SOLLETIX.Point
        Dim RetVal As New Common.Math.SOLLETIX.Point

        Try
            ' After a failure, the message is shown and the point is returned as far as it was
            ' filled.
            RetVal.XYZ(X, Y, Z)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, " Wrapper_PCDPointData - ToPoint()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try

        Return RetVal
    End Function


    Public Overrides Function ToString() As String
        ' The fixed en-US culture keeps "." as decimal separator whatever the user's locale.
        ' Each value gets four decimals and is padded to 10 characters, so X = 12.5 gives "
        ' 12.5000". PadLeft never truncates: 123456.789 becomes 11 characters and shifts the
        ' following columns.
        Const cZahlenformat As String = "F4"
        Dim Myculture As Globalization.CultureInfo

        Myculture = Globalization.CultureInfo.CreateSpecificCulture("en-US")
        Return String.Format(Myculture, " {0} {1} {2}", X.ToString(cZahlenformat, Myculture).PadLeft(10),
                                     Y.ToString(cZahlenformat, Myculture).PadLeft(10),
                                     Z.ToString(cZahlenformat, Myculture).PadLeft(10))

    End Function

End Class
