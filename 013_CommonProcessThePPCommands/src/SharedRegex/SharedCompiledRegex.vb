Imports System.Text.RegularExpressions
Imports Common.ProcessThePPCommands.SharedPattern

Namespace SharedRegex
''' <summary>
''' Holds one shared instance per pattern, built on first use of this class and reused by every
''' call. Regex matching on a shared instance is thread-safe. If any pattern in RegexPattern fails
''' to parse, the first access to any member throws TypeInitializationException, not only the access
''' to the bad pattern.
''' </summary>
Public Class SharedCompiledRegex

    ''' <summary>
    ''' VW Feature ID.
    ''' </summary>
    Private Shared _RegexVWFeatureOderHilfspunkt As New Regex(RegexPattern.PatternVWFeatureIDMitHilfsPunkten, RegexOptions.Compiled)
    ''' <summary>
    ''' VW MP.
    ''' </summary>
    Private Shared _RegexVW As New Regex(RegexPattern.PatternVWMP, RegexOptions.Compiled)
    ''' <summary>
    ''' VW Feature ID with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexVWFeature_PO As New Regex(RegexPattern.PatternVWFeatureID_PO, RegexOptions.Compiled)
    ''' <summary>
    ''' VW Feature Label with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexVWFeatureLabel_S As New Regex(RegexPattern.PatternVW_Label_S, RegexOptions.Compiled)
    ''' <summary>
    ''' VW Feature Label with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexVWFeatureLabel_E As New Regex(RegexPattern.PatternVW_Label_E, RegexOptions.Compiled)
    ''' <summary>
    ''' VW Feature Distance. Unit mm.
    ''' </summary>
    Private Shared _RegexVWFeatureDistance As New Regex(RegexPattern.PatternVWDistance, RegexOptions.Compiled)


    ''' <summary>
    ''' BMW Feature.
    ''' </summary>
    Private Shared _RegexBMWFeature As New Regex(RegexPattern.PatternBMWFeature, RegexOptions.Compiled)
    ''' <summary>
    ''' BMW Feature with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexBMWFeature_PO As New Regex(RegexPattern.PatternBMWFeature_PO, RegexOptions.Compiled)

    ''' <summary>
    ''' Ford Feature.
    ''' </summary>
    Private Shared _RegexFordFeature As New Regex(RegexPattern.PatternFordFeature, RegexOptions.Compiled)
    ''' <summary>
    ''' Ford Feature with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexFordFeature_PO As New Regex(RegexPattern.PatternFordFeatureID_PO, RegexOptions.Compiled)

    ''' <summary>
    ''' Daimler Feature.
    ''' </summary>
    Private Shared _RegexDaimlerFeature As New Regex(RegexPattern.PatternDaimlerFeatureID, RegexOptions.Compiled)
    ''' <summary>
    ''' Daimler Feature with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexDaimlerFeature_PO As New Regex(RegexPattern.PatternDaimlerFeatureID_PO, RegexOptions.Compiled)

    ''' <summary>
    ''' General Motors Feature.
    ''' </summary>
    Private Shared _RegexGeneralMotorsFeature As New Regex(RegexPattern.PatternGeneralMotorsFeatureID, RegexOptions.Compiled)
    ''' <summary>
    ''' General Motors Feature with output PrgObjID and PrgObjPosID.
    ''' </summary>
    Private Shared _RegexGeneralMotorsFeature_PO As New Regex(RegexPattern.PatternGeneralMotorsFeatureID_PO, RegexOptions.Compiled)



    ''' <summary>
    ''' Each property is read-only, so callers cannot swap the instance. They all hand out the same
    ''' object, so a change to a field here reaches every caller.
    ''' </summary>
    Public Shared ReadOnly Property RegexVWFeatureOderHilfspunkt() As Regex
        Get
            Return _RegexVWFeatureOderHilfspunkt
        End Get
    End Property

    Public Shared ReadOnly Property RegexVW() As Regex
        Get
            Return _RegexVW
        End Get
    End Property
    ''' <summary>
    ''' Pattern-only variants and _PO variants are separate objects. A change to one pattern does
    ''' not carry over to its pair.
    ''' </summary>
    Public Shared ReadOnly Property RegexVWFeature_PO() As Regex
        Get
            Return _RegexVWFeature_PO
        End Get
    End Property
    Public Shared ReadOnly Property RegexVWFeatureLabel_S() As Regex
        Get
            Return _RegexVWFeatureLabel_S
        End Get
    End Property
    Public Shared ReadOnly Property RegexVWFeatureLabel_E() As Regex
        Get
            Return _RegexVWFeatureLabel_E
        End Get
    End Property
    Public Shared ReadOnly Property RegexVWFeatureDistance() As Regex
        Get
            Return _RegexVWFeatureDistance
        End Get
    End Property


    Public Shared ReadOnly Property RegexBMWFeature() As Regex
        Get
            Return _RegexBMWFeature
        End Get
    End Property
    ''' <summary>
    ''' IXVIVAN is the other name of the BMW convention: the same instance as RegexBMWFeature.
    ''' </summary>
    Public Shared ReadOnly Property RegexIXVIVANFeature() As Regex
        Get
            Return _RegexBMWFeature
        End Get
    End Property
    Public Shared ReadOnly Property RegexBMWFeature_PO() As Regex
        Get
            Return _RegexBMWFeature_PO
        End Get
    End Property

    Public Shared ReadOnly Property RegexFordFeature() As Regex
        Get
            Return _RegexFordFeature
        End Get
    End Property
    Public Shared ReadOnly Property RegexFordFeature_PO() As Regex
        Get
            Return _RegexFordFeature_PO
        End Get
    End Property

    Public Shared ReadOnly Property RegexDaimlerFeature() As Regex
        Get
            Return _RegexDaimlerFeature
        End Get
    End Property
    Public Shared ReadOnly Property RegexDaimlerFeature_PO() As Regex
        Get
            Return _RegexDaimlerFeature_PO
        End Get
    End Property

    Public Shared ReadOnly Property RegexGeneralMotorsFeature() As Regex
        Get
            Return _RegexGeneralMotorsFeature
        End Get
    End Property
    Public Shared ReadOnly Property RegexGeneralMotorsFeature_PO() As Regex
        Get
            Return _RegexGeneralMotorsFeature_PO
        End Get
    End Property
End Class
End Namespace
