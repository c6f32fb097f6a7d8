' Stand-in for the measuring software's COM automation library (PCDLRN): a part program's CAD
' model. The in-memory model holds no CAD surfaces, so every projection or intersection answers
' CAD_NOT_FOUND and leaves its outputs unchanged.
Namespace PCDLRN

    Public Class CadModelClass
        Implements CadModel

        Private ReadOnly _program As PartProgram

        Friend Sub New(program As PartProgram)
            _program = program
        End Sub

        Public ReadOnly Property Parent As PartProgram Implements ICadModel.Parent
            Get
                Return _program
            End Get
        End Property

        ''' <summary>No element exists to highlight.</summary>
        Public Function HighlightElement(Name As String, All As Boolean) As Boolean Implements ICadModel.HighlightElement
            Return False
        End Function

        Public Function GetEmptyCadHandle() As CadHandle Implements ICadModel.GetEmptyCadHandle
            Return New CadHandleClass()
        End Function

        Public Function CADIntersectLine(linePointX As Double, linePointY As Double, linePointZ As Double, lineVectorI As Double, lineVectorJ As Double, lineVectorK As Double, geometryFilterFlags As ENUM_CAD_GEOMETRY_FILTER_FLAGS, vectorOption As ENUM_CAD_VECTOR_OPTION, surfaceBoundaryOption As ENUM_CAD_SURFACE_BOUNDARY_OPTION, lineIntersectFlags As ENUM_CAD_LINE_INTERSECT_FLAGS, ByRef pIntersectPointX As Double, ByRef pIntersectPointY As Double, ByRef pIntersectPointZ As Double, ByRef pIntersectVectorI As Double, ByRef pIntersectVectorJ As Double, ByRef pIntersectVectorK As Double, ByRef pCadHandle As CadHandle) As ENUM_CAD_RESULT Implements ICadModel.CADIntersectLine
            Return ENUM_CAD_RESULT.CAD_NOT_FOUND
        End Function

        Public Function CADProjectPoint(X As Double, Y As Double, Z As Double, GeometryFilter As ENUM_CAD_GEOMETRY_FILTER_FLAGS, VectorOption As ENUM_CAD_VECTOR_OPTION, SurfaceBoundary As ENUM_CAD_SURFACE_BOUNDARY_OPTION, ByRef FoundX As Double, ByRef FoundY As Double, ByRef FoundZ As Double, ByRef FoundI As Double, ByRef FoundJ As Double, ByRef FoundK As Double, ByRef Handle As CadHandle) As ENUM_CAD_RESULT Implements ICadModel.CADProjectPoint
            Return ENUM_CAD_RESULT.CAD_NOT_FOUND
        End Function

        ''' <summary>No CAD file is loaded.</summary>
        Public Function CADModelFile() As String Implements ICadModel.CADModelFile, ICadModel.CADModelFilename
            Return ""
        End Function
    End Class

    Public Class CadHandleClass
        Implements CadHandle

        Public Property Collection As Integer Implements ICadHandle.Collection
        Public Property PartInstanceId As Integer Implements ICadHandle.PartInstanceId
        Public Property SubCadId As Integer Implements ICadHandle.SubCadId
        Public Property CadSequence As Integer Implements ICadHandle.CadSequence
    End Class

End Namespace
