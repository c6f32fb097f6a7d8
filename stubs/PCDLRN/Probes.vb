' Stand-in for the measuring software's COM automation library (PCDLRN): probes and tips.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface IProbe
        ReadOnly Property Application As Application
        ReadOnly Property FullName As String
        ReadOnly Property Name As String
        ReadOnly Property Path As String
        ReadOnly Property Parent As Probes
        ReadOnly Property Tips As Tips
        ReadOnly Property ConnectionCount As Integer
        ReadOnly Property ComponentCount As Integer
        ReadOnly Property ProbeHeadType As Integer
        Property ActiveComponent As Integer
        Property ActiveConnection As Integer
        ReadOnly Property QualificationSettings As QualificationSettings
        Property UseWristMap As Boolean
        Function ConnectionDescription(Item As Integer) As String
        Function ComponentDescription(Item As Integer) As String
        Sub Qualify()
        Function Dialog() As Boolean
        Sub SelectAllTips()
        Sub ClearAllTips()
        Function Qualify2(Settings As QualificationSettings) As Boolean
        Sub ResetMeasToTheoForTips()
        Sub GetWristProbeInfo(ByRef minAAngle As Double, ByRef maxAAngle As Double, ByRef IncrementA As Double, ByRef minBAngle As Double, ByRef maxBAngle As Double, ByRef IncrementB As Double)
        Function FindClosestTipForFixedHead(vectorI As Double, vectorJ As Double, vectorK As Double, ballDiameter As Double, offsetX As Double, offsetY As Double, offsetZ As Double) As String
    End Interface

    Public Interface Probe
        Inherits IProbe
    End Interface

    Public Interface IProbes
        ReadOnly Property Application As Application
        ReadOnly Property Count As Integer
        ReadOnly Property Parent As PartProgram
        Property NewEnum As Object
        Property Visible As Boolean
        Function Add(FileName As String) As Boolean
        Function Item(Num As Object) As Probe
        Sub SaveChanges()
        Sub CancelChanges()
        Function _Item(Num As Object) As Probe
        Sub SaveChangesAndCloseDialog()
    End Interface

    Public Interface Probes
        Inherits IProbes
    End Interface

    Public Interface ITip
        ReadOnly Property ID As String
        ReadOnly Property TipNum As Integer
        ReadOnly Property TipType As ENUM_TIPTYPES
        ReadOnly Property a As Double
        ReadOnly Property b As Double
        ReadOnly Property C As Double
        ReadOnly Property StandardDeviation As Double
        ReadOnly Property Thickness As Double
        ReadOnly Property MeasThickness As Double
        ReadOnly Property MeasDiamFast As Double
        Property diam As Double
        Property MeasDiam As Double
        Property PrbRdv As Double
        Property Rotation As Double
        Property ScnRdv As Double
        Property [Date] As String
        Property Time As String
        Property Nickname As String
        Property DMISLabel As String
        Property IJK As PointData
        Property MeasXYZ As PointData
        Property WristOffset As PointData
        Property XYZ As PointData
        Property MeasXYZFast As PointData
        ReadOnly Property Parent As Tips
        ReadOnly Property WristTipIJK As PointData
        Property Selected As Boolean
        Sub ResetMeasToTheo()
        Function GetGeneralParameters(I As Integer) As Double
        Sub SetGeneralParameters(I As Integer, v As Double)
        Function GetGeneralParametersCount() As Integer
    End Interface

    Public Interface Tip
        Inherits ITip
    End Interface

    Public Interface ITips
        ReadOnly Property Count As Integer
        ReadOnly Property Parent As Probe
        ReadOnly Property Application As Application
        Property NewEnum As Object
        Function Item(Num As Object) As Tip
        Sub Remove(Num As Integer)
        Function Add(a As Double, b As Double) As Integer
        Function _Item(Num As Object) As Tip
    End Interface

    Public Interface Tips
        Inherits ITips
    End Interface

End Namespace
