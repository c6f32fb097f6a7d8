' Stand-in for the measuring software's COM automation library (PCDLRN): the CAD model and points on its surfaces.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface ICadModel
        ReadOnly Property Parent As PartProgram
        Function HighlightElement(Name As String, All As Boolean) As Boolean
        Function GetEmptyCadHandle() As CadHandle
        Function CADIntersectLine(linePointX As Double, linePointY As Double, linePointZ As Double, lineVectorI As Double, lineVectorJ As Double, lineVectorK As Double, geometryFilterFlags As ENUM_CAD_GEOMETRY_FILTER_FLAGS, vectorOption As ENUM_CAD_VECTOR_OPTION, surfaceBoundaryOption As ENUM_CAD_SURFACE_BOUNDARY_OPTION, lineIntersectFlags As ENUM_CAD_LINE_INTERSECT_FLAGS, ByRef pIntersectPointX As Double, ByRef pIntersectPointY As Double, ByRef pIntersectPointZ As Double, ByRef pIntersectVectorI As Double, ByRef pIntersectVectorJ As Double, ByRef pIntersectVectorK As Double, ByRef pCadHandle As CadHandle) As ENUM_CAD_RESULT
        Function CADModelFile() As String
        Function CADModelFilename() As String
        Function CADProjectPoint(X As Double, Y As Double, Z As Double, GeometryFilter As ENUM_CAD_GEOMETRY_FILTER_FLAGS, VectorOption As ENUM_CAD_VECTOR_OPTION, SurfaceBoundary As ENUM_CAD_SURFACE_BOUNDARY_OPTION, ByRef FoundX As Double, ByRef FoundY As Double, ByRef FoundZ As Double, ByRef FoundI As Double, ByRef FoundJ As Double, ByRef FoundK As Double, ByRef Handle As CadHandle) As ENUM_CAD_RESULT
    End Interface

    Public Interface CadModel
        Inherits ICadModel
    End Interface

    Public Interface ICadHandle
        Property Collection As Integer
        Property PartInstanceId As Integer
        Property SubCadId As Integer
        Property CadSequence As Integer
    End Interface

    Public Interface CadHandle
        Inherits ICadHandle
    End Interface

    Public Interface ICadPolyLinesOnSurface
        ReadOnly Property Application As Application
        ReadOnly Property Count As Integer
        Property NewEnum As Object
        ReadOnly Property Parent As CadModel
        Function Item(Num As Integer) As CadPolyLineOnSurface
        Function _Item(Num As Integer) As CadPolyLineOnSurface
    End Interface

    Public Interface CadPolyLinesOnSurface
        Inherits ICadPolyLinesOnSurface
    End Interface

    Public Interface CadPolyLineOnSurface
        ReadOnly Property Application As Application
        ReadOnly Property CadPoints As CadPointsOnSurface
        Property Closed As Boolean
        ReadOnly Property Parent As CadPolyLinesOnSurface
    End Interface

    Public Interface CadPointsOnSurface
        ReadOnly Property Application As Application
        ReadOnly Property Count As Integer
        Property NewEnum As Object
        ReadOnly Property Parent As CadPolyLineOnSurface
        Function Item(Num As Integer) As CadPointOnSurface
        Function _Item(Num As Integer) As CadPointOnSurface
    End Interface

    Public Interface ICadPointOnSurface
        Property X As Double
        Property Y As Double
        Property Z As Double
        Property I As Double
        Property J As Double
        Property K As Double
        ReadOnly Property Application As Application
        ReadOnly Property Parent As CadPointsOnSurface
    End Interface

    Public Interface CadPointOnSurface
        Inherits ICadPointOnSurface
    End Interface

End Namespace
