' Wraps a host measurement command so it can be used as a dimension command, forwarding each
' member of PCDLRN.DimensionCmd to the command's dimension interface. The base class holds the
' command and the optional Uid. Every getter, setter and method below goes through the
' DimensionCmd property, which asks the command for that interface again on each use. Nothing is
' cached here, so each read shows the host's current state. Tolerances, features and datums can be
' written, while measured and derived results are read-only, and ToString prefers the Uid as a
' display label.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows

''' <summary>
''' The class is both a drop-in PCDLRN.DimensionCmd and a bindable object, so code that expects the
''' host interface and UI bindings can share one instance.
''' </summary>
Public Class ClsDimensionCommandWrapper
    Inherits ClsCommandWrapperBase
    Implements PCDLRN.DimensionCmd, INotifyPropertyChanged

    ''' <summary>
    ''' Raised only through OnPropertyChanged; listeners get the property name as a string, so it
    ''' must match a public member name for bindings to refresh.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' The Uid is optional and defaults to Nothing, and that is the case in which ToString falls
    ''' back to the base text.
    ''' </summary>
    Public Sub New(ByVal Cmd As PCDLRN.Command, Optional ByVal _Uid As ClsUID = Nothing)
        ' The base constructor stores the command; everything in this class later reaches it
        ' through the inherited Command member.
        MyBase.New(Cmd, _Uid)
        Try

        Catch ex As Exception
            ' A failure is shown as a warning box captioned with this class name rather than
            ' rethrown, so construction still completes.
            MessageBox.Show(ex.Message, NameOf(ClsDimensionCommandWrapper), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Overloads hides the base member with the same name and returns the same stored command, so
    ''' callers holding this type see the plain PCDLRN.Command.
    ''' </summary>
    Overloads ReadOnly Property Cmd As PCDLRN.Command
        Get
            Return Command
        End Get
    End Property

    ''' <summary>
    ''' Command.DimensionCommand() is called again on every access rather than kept in a field, so
    ''' each forwarded member pays one extra host call but never uses a stale interface.
    ''' </summary>
    ReadOnly Property DimensionCmd As PCDLRN.DimensionCmd
        Get
            Return Command.DimensionCommand()
        End Get
    End Property

#Region "Override"
    ''' <summary>
    ''' The Uid when one was given, else the type name: without a Uid no command can be looked
    ''' up.
    ''' </summary>
    Overrides Function ToString() As String
        ' Branching on Nothing keeps a wrapper built without a Uid from throwing a null reference
        ' during display or logging.
        If Uid IsNot Nothing Then
            Return Uid.ToString()
        Else
            Return MyBase.ToString()
        End If
    End Function

    ''' <summary>
    ''' Overridable so a derived wrapper can add work around the notification; none of the
    ''' forwarding setters in this class call it, so raising is left to callers and subclasses.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Asks the host to recompute this dimension, so read-only results such as Measured, Deviation
    ''' and OutTol should be read after it runs.
    ''' </summary>
    Public Sub Evaluate() Implements PCDLRN.DimensionCmd.Evaluate
        DimensionCmd.Evaluate()
    End Sub

    ''' <summary>
    ''' Forwarded unchanged; any axes the host adds are seen through AXIS, AxisLetter and the
    ''' Is…Axis flags on their next read.
    ''' </summary>
    Public Sub AddAxes() Implements PCDLRN.DimensionCmd.AddAxes
        DimensionCmd.AddAxes()
    End Sub

    ''' <summary>
    ''' The result is typed Object because the host returns a late-bound value; its shape depends on
    ''' InfoType, and ProfilePointInfoCount gives the matching count.
    ''' </summary>
    Public Function GetProfilePointInfos(ByVal InfoType As PCDLRN.ENUM_POINT_INFO_TYPES, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String) As Object Implements PCDLRN.DimensionCmd.GetProfilePointInfos
        Return DimensionCmd.GetProfilePointInfos(InfoType, CoordSystem, Alignment)
    End Function

    ''' <summary>
    ''' Num is passed straight through, so the host decides which index values are valid and what
    ''' happens when one is out of range.
    ''' </summary>
    Public Function GetReferencedFeature(ByVal Num As Integer) As PCDLRN.Command Implements PCDLRN.DimensionCmd.GetReferencedFeature
        Return DimensionCmd.GetReferencedFeature(Num)
    End Function

    Public Function GetDigitalThreadIDForCharacteristic() As PCDLRN.DigitalThreadID Implements PCDLRN.DimensionCmd.GetDigitalThreadIDForCharacteristic
        Return DimensionCmd.GetDigitalThreadIDForCharacteristic()
    End Function

    ''' <summary>
    ''' The Boolean comes from the host unchanged and tells whether the ID was accepted; this
    ''' wrapper adds no check of its own.
    ''' </summary>
    Public Function SetDigitalThreadIDForCharacteristic(ByVal CharacteristicID As PCDLRN.DigitalThreadID) As Boolean Implements PCDLRN.DimensionCmd.SetDigitalThreadIDForCharacteristic
        Return DimensionCmd.SetDigitalThreadIDForCharacteristic(CharacteristicID)
    End Function

    ''' <summary>
    ''' Bonus and the other result values below have only getters here, so they can be read through
    ''' this wrapper but never written.
    ''' </summary>
    Public ReadOnly Property Bonus As Double Implements PCDLRN.DimensionCmd.Bonus
        Get
            Return DimensionCmd.Bonus
        End Get
    End Property

    Public ReadOnly Property Deviation As Double Implements PCDLRN.DimensionCmd.Deviation
        Get
            Return DimensionCmd.Deviation
        End Get
    End Property

    Public ReadOnly Property DevAngle As Double Implements PCDLRN.DimensionCmd.DevAngle
        Get
            Return DimensionCmd.DevAngle
        End Get
    End Property

    ''' <summary>
    ''' Declared Private but bound to the interface member, so ID can only be read or set through a
    ''' PCDLRN.DimensionCmd reference, not through this class type.
    ''' </summary>
    Private Property ID As String Implements PCDLRN.DimensionCmd.ID
        Get
            Return DimensionCmd.ID
        End Get
        Set(value As String)
            ' Writing ID() = value with parentheses is the same property assignment as without
            ' them; it reaches the host in one call.
            DimensionCmd.ID() = value
        End Set
    End Property

    ''' <summary>
    ''' Feat1, Feat2 and Feat3 hold the names of the features this dimension refers to, and each
    ''' setter passes the text on without checking it.
    ''' </summary>
    Public Property Feat1 As String Implements PCDLRN.DimensionCmd.Feat1
        Get
            Return DimensionCmd.Feat1
        End Get
        Set(value As String)
            DimensionCmd.Feat1 = value
        End Set
    End Property

    Public Property Feat2 As String Implements PCDLRN.DimensionCmd.Feat2
        Get
            Return DimensionCmd.Feat2
        End Get
        Set(value As String)
            DimensionCmd.Feat2 = value
        End Set
    End Property

    Public Property Feat3 As String Implements PCDLRN.DimensionCmd.Feat3
        Get
            Return DimensionCmd.Feat3
        End Get
        Set(value As String)
            DimensionCmd.Feat3 = value
        End Set
    End Property

    ''' <summary>
    ''' The getter and the setter each fetch the dimension interface separately, so a read right
    ''' after a write shows whatever the host stored.
    ''' </summary>
    Public Property Length As Double Implements PCDLRN.DimensionCmd.Length
        Get
            Return DimensionCmd.Length
        End Get
        Set(value As Double)
            DimensionCmd.Length = value
        End Set
    End Property

    ''' <summary>
    ''' Nominal, Plus and Minus are written independently; setting all three makes three separate
    ''' host calls, with no grouping or rollback if one fails.
    ''' </summary>
    Public Property NOMINAL As Double Implements PCDLRN.DimensionCmd.NOMINAL
        Get
            Return DimensionCmd.NOMINAL
        End Get
        Set(value As Double)
            DimensionCmd.NOMINAL = value
        End Set
    End Property

    ''' <summary>
    ''' Max and Min are read-only, so bounds can only be changed through NOMINAL, Plus and Minus.
    ''' </summary>
    Public ReadOnly Property Max As Double Implements PCDLRN.DimensionCmd.Max
        Get
            Return DimensionCmd.Max
        End Get
    End Property

    Public ReadOnly Property Measured As Double Implements PCDLRN.DimensionCmd.Measured
        Get
            Return DimensionCmd.Measured
        End Get
    End Property

    Public ReadOnly Property Min As Double Implements PCDLRN.DimensionCmd.Min
        Get
            Return DimensionCmd.Min
        End Get
    End Property

    Public Property Minus As Double Implements PCDLRN.DimensionCmd.Minus
        Get
            Return DimensionCmd.Minus
        End Get
        Set(value As Double)
            DimensionCmd.Minus = value
        End Set
    End Property

    Public Property Plus As Double Implements PCDLRN.DimensionCmd.Plus
        Get
            Return DimensionCmd.Plus
        End Get
        Set(value As Double)
            DimensionCmd.Plus = value
        End Set
    End Property

    ''' <summary>
    ''' OutTol comes straight from the host and changes only when the host updates it, for example
    ''' after Evaluate.
    ''' </summary>
    Public ReadOnly Property OutTol As Double Implements PCDLRN.DimensionCmd.OutTol
        Get
            Return DimensionCmd.OutTol
        End Get
    End Property

    ''' <summary>
    ''' Returns the host's owning command as a raw PCDLRN.Command, not wrapped in another instance
    ''' of this class.
    ''' </summary>
    Public ReadOnly Property Parent As PCDLRN.Command Implements PCDLRN.DimensionCmd.Parent
        Get
            Return DimensionCmd.Parent
        End Get
    End Property

    ''' <summary>
    ''' The axis selection uses the host enum as is; AxisLetter, IsLocationAxis and IsTruePosAxis
    ''' below report the resulting state and are read-only.
    ''' </summary>
    Public Property AXIS As PCDLRN.ENUM_DIM_AXISTYPE Implements PCDLRN.DimensionCmd.AXIS
        Get
            Return DimensionCmd.AXIS
        End Get
        Set(value As PCDLRN.ENUM_DIM_AXISTYPE)
            DimensionCmd.AXIS = value
        End Set
    End Property

    Public Property Angle As Double Implements PCDLRN.DimensionCmd.Angle
        Get
            Return DimensionCmd.Angle
        End Get
        Set(value As Double)
            DimensionCmd.Angle = value
        End Set
    End Property

    Public Property GraphicalAnalysis As Boolean Implements PCDLRN.DimensionCmd.GraphicalAnalysis
        Get
            Return DimensionCmd.GraphicalAnalysis
        End Get
        Set(value As Boolean)
            DimensionCmd.GraphicalAnalysis = value
        End Set
    End Property

    Public Property TextualAnalysis As Boolean Implements PCDLRN.DimensionCmd.TextualAnalysis
        Get
            Return DimensionCmd.TextualAnalysis
        End Get
        Set(value As Boolean)
            DimensionCmd.TextualAnalysis = value
        End Set
    End Property

    ''' <summary>
    ''' The multiplier is passed through as a Double without range checks, so the host alone decides
    ''' which values are valid.
    ''' </summary>
    Public Property ArrowMultiplier As Double Implements PCDLRN.DimensionCmd.ArrowMultiplier
        Get
            Return DimensionCmd.ArrowMultiplier
        End Get
        Set(value As Double)
            DimensionCmd.ArrowMultiplier = value
        End Set
    End Property

    Public Property OutputMode As PCDLRN.ENUM_DIM_OUTPUTTYPE Implements PCDLRN.DimensionCmd.OutputMode
        Get
            Return DimensionCmd.OutputMode
        End Get
        Set(value As PCDLRN.ENUM_DIM_OUTPUTTYPE)
            DimensionCmd.OutputMode() = value
        End Set
    End Property

    Public Property ParallelPerpendicular As PCDLRN.ENUM_DIM_PERP_PARALLEL Implements PCDLRN.DimensionCmd.ParallelPerpendicular
        Get
            Return DimensionCmd.ParallelPerpendicular
        End Get
        Set(value As PCDLRN.ENUM_DIM_PERP_PARALLEL)
            DimensionCmd.ParallelPerpendicular = value
        End Set
    End Property

    Public Property RadiusType As PCDLRN.ENUM_DIM_RADIUS_TYPE Implements PCDLRN.DimensionCmd.RadiusType
        Get
            Return DimensionCmd.RadiusType
        End Get
        Set(value As PCDLRN.ENUM_DIM_RADIUS_TYPE)
            DimensionCmd.RadiusType = value
        End Set
    End Property

    ''' <summary>
    ''' A change of Units is handled entirely by the host; this wrapper converts no stored values.
    ''' </summary>
    Public Property Units As PCDLRN.UNITTYPE Implements PCDLRN.DimensionCmd.Units
        Get
            Return DimensionCmd.Units
        End Get
        Set(value As PCDLRN.UNITTYPE)
            DimensionCmd.Units() = value
        End Set
    End Property

    Public Property Profile As PCDLRN.ENUM_DIM_PROF_TYPE Implements PCDLRN.DimensionCmd.Profile
        Get
            Return DimensionCmd.Profile
        End Get
        Set(value As PCDLRN.ENUM_DIM_PROF_TYPE)
            DimensionCmd.Profile() = value
        End Set
    End Property

    ''' <summary>
    ''' TruePositionModifier uses its own enum, while the datum and dimension modifiers below share
    ''' ENUM_DIM_TP_MATERIAL_CONDITION, so one value set serves all four.
    ''' </summary>
    Public Property TruePositionModifier As PCDLRN.ENUM_DIM_TP_MODIFIER Implements PCDLRN.DimensionCmd.TruePositionModifier
        Get
            Return DimensionCmd.TruePositionModifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MODIFIER)
            DimensionCmd.TruePositionModifier() = value
        End Set
    End Property

    Public Property TruePosUseAxis As PCDLRN.ENUM_DIM_TP_USE_AXIS Implements PCDLRN.DimensionCmd.TruePosUseAxis
        Get
            Return DimensionCmd.TruePosUseAxis
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_USE_AXIS)
            DimensionCmd.TruePosUseAxis = value
        End Set
    End Property

    Public ReadOnly Property AxisLetter As String Implements PCDLRN.DimensionCmd.AxisLetter
        Get
            Return DimensionCmd.AxisLetter
        End Get
    End Property

    Public ReadOnly Property IsLocationAxis As Boolean Implements PCDLRN.DimensionCmd.IsLocationAxis
        Get
            Return DimensionCmd.IsLocationAxis
        End Get
    End Property

    Public ReadOnly Property IsTruePosAxis As Boolean Implements PCDLRN.DimensionCmd.IsTruePosAxis
        Get
            Return DimensionCmd.IsTruePosAxis
        End Get
    End Property

    ''' <summary>
    ''' Datum1, DATUM2 and Datum3 keep the casing of the interface members they implement; the
    ''' setters pass the text to the host unchanged.
    ''' </summary>
    Public Property Datum1 As String Implements PCDLRN.DimensionCmd.Datum1
        Get
            Return DimensionCmd.Datum1
        End Get
        Set(value As String)
            DimensionCmd.Datum1 = value
        End Set
    End Property

    Public Property DATUM2 As String Implements PCDLRN.DimensionCmd.DATUM2
        Get
            Return DimensionCmd.DATUM2
        End Get
        Set(value As String)
            DimensionCmd.DATUM2 = value
        End Set
    End Property

    Public Property Datum3 As String Implements PCDLRN.DimensionCmd.Datum3
        Get
            Return DimensionCmd.Datum3
        End Get
        Set(value As String)
            DimensionCmd.Datum3 = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other modifier setters, the value goes to the host in one call and is read back
    ''' from it on the next get.
    ''' </summary>
    Public Property TruePositionDatumModifier As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION Implements PCDLRN.DimensionCmd.TruePositionDatumModifier
        Get
            Return DimensionCmd.TruePositionDatumModifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.TruePositionDatumModifier() = value
        End Set
    End Property

    Public Property DimensionModifier As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION Implements PCDLRN.DimensionCmd.DimensionModifier
        Get
            Return DimensionCmd.DimensionModifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.DimensionModifier() = value
        End Set
    End Property

    Public Property Datum1Modifier As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION Implements PCDLRN.DimensionCmd.Datum1Modifier
        Get
            Return DimensionCmd.Datum1Modifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.Datum1Modifier = value
        End Set
    End Property

    Public Property Datum2Modifier As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION Implements PCDLRN.DimensionCmd.Datum2Modifier
        Get
            Return DimensionCmd.Datum2Modifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.Datum2Modifier = value
        End Set
    End Property

    Public Property Datum3Modifier As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION Implements PCDLRN.DimensionCmd.Datum3Modifier
        Get
            Return DimensionCmd.Datum3Modifier
        End Get
        Set(value As PCDLRN.ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.Datum3Modifier = value
        End Set
    End Property

    ''' <summary>
    ''' Tells whether the profile members apply; GetProfilePointInfos and ProfilePointInfoCount are
    ''' forwarded whatever its value.
    ''' </summary>
    Public ReadOnly Property IsProfileDimension As Boolean Implements PCDLRN.DimensionCmd.IsProfileDimension
        Get
            Return DimensionCmd.IsProfileDimension
        End Get
    End Property

    Public ReadOnly Property ProfilePointInfoCount As Integer Implements PCDLRN.DimensionCmd.ProfilePointInfoCount
        Get
            Return DimensionCmd.ProfilePointInfoCount
        End Get
    End Property

    ''' <summary>
    ''' Angle2DToFrom and Angle2DSupplemental are Integers passed both ways unchanged, so their
    ''' meaning and range come from the host.
    ''' </summary>
    Public Property Angle2DToFrom As Integer Implements PCDLRN.DimensionCmd.Angle2DToFrom
        Get
            Return DimensionCmd.Angle2DToFrom
        End Get
        Set(value As Integer)
            DimensionCmd.Angle2DToFrom = value
        End Set
    End Property

    Public Property Angle2DSupplemental As Integer Implements PCDLRN.DimensionCmd.Angle2DSupplemental
        Get
            Return DimensionCmd.Angle2DSupplemental
        End Get
        Set(value As Integer)
            DimensionCmd.Angle2DSupplemental = value
        End Set
    End Property
#End Region
End Class
