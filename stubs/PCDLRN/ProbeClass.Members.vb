' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of ProbeClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class ProbeClass

        Public ReadOnly Property Path As String Implements IProbe.Path
            Get
                ' Path, ConnectionCount, ComponentCount, ProbeHeadType and QualificationSettings
                ' throw NotImplementedException in this stub, while the PCDLRN library returns
                ' their values for the probe.
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectionCount As Integer Implements IProbe.ConnectionCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ComponentCount As Integer Implements IProbe.ComponentCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ProbeHeadType As Integer Implements IProbe.ProbeHeadType
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property ActiveComponent As Integer Implements IProbe.ActiveComponent
        Public Property ActiveConnection As Integer Implements IProbe.ActiveConnection
        Public ReadOnly Property QualificationSettings As QualificationSettings Implements IProbe.QualificationSettings
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property UseWristMap As Boolean Implements IProbe.UseWristMap
        Public Function ConnectionDescription(Item As Integer) As String Implements IProbe.ConnectionDescription
            Throw New NotImplementedException()
        End Function
        Public Function ComponentDescription(Item As Integer) As String Implements IProbe.ComponentDescription
            Throw New NotImplementedException()
        End Function
        ''' <summary>
        ''' Qualify and Qualify2 throw NotImplementedException here, unlike the PCDLRN library,
        ''' which qualifies the probe's tips.
        ''' </summary>
        Public Sub Qualify() Implements IProbe.Qualify
            Throw New NotImplementedException()
        End Sub
        Public Function Dialog() As Boolean Implements IProbe.Dialog
            Throw New NotImplementedException()
        End Function
        Public Sub SelectAllTips() Implements IProbe.SelectAllTips
            Throw New NotImplementedException()
        End Sub
        Public Sub ClearAllTips() Implements IProbe.ClearAllTips
            Throw New NotImplementedException()
        End Sub
        Public Function Qualify2(Settings As QualificationSettings) As Boolean Implements IProbe.Qualify2
            Throw New NotImplementedException()
        End Function
        Public Sub ResetMeasToTheoForTips() Implements IProbe.ResetMeasToTheoForTips
            Throw New NotImplementedException()
        End Sub
        Public Sub GetWristProbeInfo(ByRef minAAngle As Double, ByRef maxAAngle As Double, ByRef IncrementA As Double, ByRef minBAngle As Double, ByRef maxBAngle As Double, ByRef IncrementB As Double) Implements IProbe.GetWristProbeInfo
            Throw New NotImplementedException()
        End Sub
        Public Function FindClosestTipForFixedHead(vectorI As Double, vectorJ As Double, vectorK As Double, ballDiameter As Double, offsetX As Double, offsetY As Double, offsetZ As Double) As String Implements IProbe.FindClosestTipForFixedHead
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
