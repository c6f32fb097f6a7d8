' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of AlignCmndClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class AlignCmndClass

        Public Property AboutAxis As ENUM_AXIS_TYPE Implements IAlignCommand.AboutAxis
        Public Property AXIS As ENUM_AXIS_TYPE Implements IAlignCommand.AXIS
        Public Property ExternalID As String Implements IAlignCommand.ExternalID
        Public Property FeatID As String Implements IAlignCommand.FeatID
        Public Property FeatID2 As String Implements IAlignCommand.FeatID2
        Public Property InitID As String Implements IAlignCommand.InitID
        Public Property ExternalFileID As String Implements IAlignCommand.ExternalFileID
        Public Property FindCad As Boolean Implements IAlignCommand.FindCad
        Public Property MeasAllFeat As Boolean Implements IAlignCommand.MeasAllFeat
        Public Property RepierceCad As Boolean Implements IAlignCommand.RepierceCad
        Public Property UseBodyAxis As Boolean Implements IAlignCommand.UseBodyAxis
        Public Property AverageError As Boolean Implements IAlignCommand.AverageError
        Public Property MeasAllFeatAlways As Boolean Implements IAlignCommand.MeasAllFeatAlways
        Public Property Offset As Double Implements IAlignCommand.Offset
        Public Property PointTolerance As Double Implements IAlignCommand.PointTolerance
        Public Property Workplane As ENUM_PLANE_TYPE Implements IAlignCommand.Workplane
        ''' <summary>
        ''' Here NumInputs and each method below only throw NotImplementedException, and the other
        ''' properties merely keep what is written to them, whereas the real automation library
        ''' answers them from the alignment command in the part program.
        ''' </summary>
        Public ReadOnly Property NumInputs As Integer Implements IAlignCommand.NumInputs
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' Angle and BFOffset start as Nothing here until assigned, while the real command hands
        ''' back a point object for them.
        ''' </summary>
        Public Property Angle As PointData Implements IAlignCommand.Angle
        Public Property BFOffset As PointData Implements IAlignCommand.BFOffset
        Public Property IterativeLevelAxis As PAXISTYPE Implements IAlignCommand.IterativeLevelAxis
        Public Property IterativeRotateAxis As PAXISTYPE Implements IAlignCommand.IterativeRotateAxis
        Public Property IterativeOriginAxis As PAXISTYPE Implements IAlignCommand.IterativeOriginAxis
        Public Function AddLevelFeat(ID As String) As Boolean Implements IAlignCommand.AddLevelFeat
            Throw New NotImplementedException()
        End Function
        Public Function AddRotateFeat(ID As String) As Boolean Implements IAlignCommand.AddRotateFeat
            Throw New NotImplementedException()
        End Function
        Public Function AddOriginFeat(ID As String) As Boolean Implements IAlignCommand.AddOriginFeat
            Throw New NotImplementedException()
        End Function
        Public Function AddBestFitFeat(ID As String, Tolerance As Double) As Boolean Implements IAlignCommand.AddBestFitFeat
            Throw New NotImplementedException()
        End Function
        Public Sub CalculateMatrices() Implements IAlignCommand.CalculateMatrices
            Throw New NotImplementedException()
        End Sub
        Public Function CalculateDeviation(Item As Integer, ByRef deviation_before As Double, ByRef ijk_before As Double, ByRef deviation_after As Double, ByRef ijk_after As Double) As Boolean Implements IAlignCommand.CalculateDeviation
            Throw New NotImplementedException()
        End Function
        Public Sub CalculateStatistics(ByRef MEAN As Double, ByRef STDDEV As Double) Implements IAlignCommand.CalculateStatistics
            Throw New NotImplementedException()
        End Sub
        Public Function GetFeatureIdByIndex(index As Integer) As String Implements IAlignCommand.GetFeatureIdByIndex
            Throw New NotImplementedException()
        End Function
        Public Sub GetBFIterations(ByRef max_iterations As Integer, ByRef actual_iterations As Integer) Implements IAlignCommand.GetBFIterations
            Throw New NotImplementedException()
        End Sub
        Public Function CalculateDeviation2(Item As Integer, ByRef nAxisUsed As Integer, ByRef dTheoXYZAfter As Double, ByRef dMeasXYZAfter As Double, ByRef dDeviationAfter As Double, ByRef dIJKAfter As Double) As Boolean Implements IAlignCommand.CalculateDeviation2
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
