Imports PCDLRN
Imports System.Globalization
Imports System.Windows

Public Class ClsDmisMatrixWrapper
    Implements PCDLRN.DmisMatrix

    ''' <summary>
    ''' Leaves DmisMatrix, ID and the axis and offset fields as Nothing. DmisMatrix has to be
    ''' assigned before any method or forwarding property is used, or the call raises a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(_DmisMatrix As DmisMatrix, _ID As String)


        Try
            ' Must come before the wrappers below, which read their data from this matrix.
            DmisMatrix = _DmisMatrix
            ID = _ID
            ' On failure, fields built before the failing line stay set and the rest stay Nothing;
            ' e.g. a failure at SecondaryAxis leaves only the primary axis set.
            _PrimaryAxis = New ClsPCDVectorData(DmisMatrix.PrimaryAxis)
            _SecondaryAxis = New ClsPCDVectorData(DmisMatrix.SecondaryAxis)
            _TertiaryAxis = New ClsPCDVectorData(DmisMatrix.TertiaryAxis)
            _Offset = New ClsPCDPointDataWrapper(DmisMatrix.Offset)

        Catch ex As Exception

            Dim str = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", "ClsDmisMatrixWrapper", "Sub New()")
            ' Errors only show a warning box; the instance is still created.
            MessageBox.Show(ex.Message, str, MessageBoxButton.OK, MessageBoxImage.Warning)

        End Try

    End Sub

    ''' <summary>
    ''' Wrapper für PCDLRN.DmisMatrix
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DmisMatrix As PCDLRN.DmisMatrix

    ''' <summary>
    ''' Set only by the constructor; ToString returns it and so gives Nothing for an instance made
    ''' without arguments.
    ''' </summary>
    Protected Property ID As String

    Public Overrides Function ToString() As String
        Return ID
    End Function


#Region "Methods"

    ''' <summary>
    ''' Resets the object to identity
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Reset() Implements PCDLRN.Dmismatrix.Reset
        ' Forwards to the wrapped matrix only. Neither this nor Normalize, SetMatrix or the
        ' rotations rebuild the axis and offset wrappers made in the constructor.
        DmisMatrix.Reset()
    End Sub

    ''' <summary>
    ''' Normalizes all axes
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Normalize() Implements PCDLRN.Dmismatrix.Normalize
        DmisMatrix.Normalize()
    End Sub

    ''' <summary>
    ''' Sets the matrix with a normal vector, a point and whether the matrix is in x-y-plane or y-x-plane
    ''' </summary>
    ''' <param name="Vector"></param>
    ''' <param name="Point"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub SetMatrix(Vector As PCDLRN.PointData, Point As PCDLRN.PointData, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.SetMatrix
        DmisMatrix.SetMatrix(Vector, Point, Workplane)
    End Sub

    ''' <summary>
    ''' rotiert um einen Winkel um die Z-Achse
    ''' </summary>
    ''' <param name="Angle"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub RotateByAngle(Angle As Double, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.RotateByAngle
        DmisMatrix.RotateByAngle(Angle, Workplane)
    End Sub

    ''' <summary>
    ''' Rotates so that the first axis has a certain direction
    ''' </summary>
    ''' <param name="X"></param>
    ''' <param name="Y"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub RotateToPoint(X As Double, Y As Double, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.RotateToPoint
        DmisMatrix.RotateToPoint(X, Y, Workplane)
    End Sub

    ''' <summary>
    ''' rotiert so dass die erste Achse in eine bestimmte Richtung gedreht wird.
    ''' </summary>
    ''' <param name="Vector"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub RotateToVector(Vector As PCDLRN.PointData, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.RotateToVector
        DmisMatrix.RotateToVector(Vector, Workplane)
    End Sub

    ''' <summary>
    ''' Dreht einen Punkt von einem neuen Koordinatensystem in das alte(entgegengesetzt zum TransformDataForward)
    ''' </summary>
    ''' <param name="PointData"></param>
    ''' <param name="TransformationType"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub TransformDataBack(ByRef PointData As PointData, TransformationType As PCDLRN.ENUM_TRANSFORMATION_TYPES, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.TransformDataBack
        ' ByRef lets the call replace the caller's PointData with the transformed point; the same
        ' applies to TransformDataForward.
        DmisMatrix.TransformDataBack(PointData, TransformationType, Workplane)
    End Sub

    ''' <summary>
    ''' dreht einen Punkt aus dem bestehende Koordinatensystem in ein anderes(entgegengesetzt zum TransFormDataBack)
    ''' </summary>
    ''' <param name="PointData"></param>
    ''' <param name="TransformationType"></param>
    ''' <param name="Workplane"></param>
    ''' <remarks></remarks>
    Public Sub TransformDataForward(ByRef PointData As PointData, TransformationType As PCDLRN.ENUM_TRANSFORMATION_TYPES, Workplane As PCDLRN.ENUM_PLANE_TYPE) Implements PCDLRN.Dmismatrix.TransformDataForward
        DmisMatrix.TransformDataForward(PointData, TransformationType, Workplane)
    End Sub

    ''' <summary>
    ''' Gets Nth element from s set of elements(0 to 15)
    ''' </summary>
    ''' <param name="Num"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Item(Num As Integer) As Double Implements PCDLRN.Dmismatrix.Item
        Return DmisMatrix.Item(Num)
    End Function

    ''' <summary>
    ''' Multiplies by FirstMatrix * SecondMatrix
    ''' </summary>
    ''' <param name="SecondMatrix"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Multiply(SecondMatrix As PCDLRN.DmisMatrix) As PCDLRN.DmisMatrix Implements PCDLRN.Dmismatrix.Multiply
        ' The product comes back as the plain PCDLRN matrix, not as a new wrapper.
        Return DmisMatrix.Multiply(SecondMatrix)
    End Function

#End Region

#Region "Properties"

    '1,0,0
    Protected _PrimaryAxis As ClsPCDPointDataWrapper

    '0,1,0
    Protected _SecondaryAxis As ClsPCDPointDataWrapper

    '0,0,1
    Protected _TertiaryAxis As ClsPCDPointDataWrapper

    '0,0,0
    Protected _Offset As ClsPCDPointDataWrapper

    Public Shadows Property PrimaryAxis As PCDLRN.PointData Implements PCDLRN.Dmismatrix.PrimaryAxis
        Get
            ' Returns the wrapper created in the constructor, not a new read of
            ' DmisMatrix.PrimaryAxis; the same holds for the other axes and for Offset.
            Return Me._PrimaryAxis
        End Get
        Set(value As PCDLRN.PointData)
            Throw New NotImplementedException
        End Set
    End Property

    Public Shadows Property SecondaryAxis As PCDLRN.PointData Implements PCDLRN.Dmismatrix.SecondaryAxis
        Get
            Return Me._SecondaryAxis
        End Get
        Set(value As PCDLRN.PointData)
            Throw New NotImplementedException
        End Set
    End Property

    Public Shadows Property TertiaryAxis As PCDLRN.PointData Implements PCDLRN.Dmismatrix.TertiaryAxis
        Get
            Return Me._TertiaryAxis
        End Get
        Set(value As PCDLRN.PointData)
            Throw New NotImplementedException
        End Set
    End Property

    Public Shadows Property Offset As PCDLRN.PointData Implements PCDLRN.Dmismatrix.Offset
        Get
            Return Me._Offset
        End Get
        Set(value As PCDLRN.PointData)
            Throw New NotImplementedException
        End Set
    End Property

    ''' <summary>
    ''' Gets a Boolean flag if all elements are in identity state
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Property IsIdentity As Boolean Implements PCDLRN.Dmismatrix.IsIdentity
        Get
            ' Read from the wrapped matrix on each call, unlike the axis and offset properties.
            Return DmisMatrix.IsIdentity
        End Get
        Set(value As Boolean)
            Throw New NotImplementedException
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy of the DMIS matrix or sets data to the DMIS matrix
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Copy As DmisMatrix Implements PCDLRN.Dmismatrix.Copy
        Get
            Return Me.DmisMatrix.Copy

        End Get
        Set(value As DmisMatrix)
            Throw New NotImplementedException
        End Set
    End Property

    ''' <summary>
    ''' Returns the inveresed matrix or sets data to the DMIS matrix
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Property Inverse As DmisMatrix Implements PCDLRN.Dmismatrix.Inverse
        Get
            Return Me.DmisMatrix.Inverse
        End Get
        Set(value As DmisMatrix)
            Throw New NotImplementedException
        End Set
    End Property

    Public Overloads Property _Copy As DmisMatrix Implements PCDLRN.Dmismatrix._Copy
        Get
            Return Me.DmisMatrix._Copy
        End Get
        Set(value As DmisMatrix)
            Throw New NotImplementedException
        End Set
    End Property

#End Region

End Class
