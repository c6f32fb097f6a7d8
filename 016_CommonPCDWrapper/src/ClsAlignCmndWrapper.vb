' Wraps a PC-DMIS alignment command so it can be passed around as an AlignCmnd while also carrying
' an identifier for its owning command. Construction stores the wrapped object first and then
' builds a ClsUID from its parent command and the Commands collection. After that, each forwarding
' method and property hands its arguments to the stored object and returns its result unchanged,
' with nothing cached in the wrapper. Parent and Command are the exception: they reach the owning
' command through the identifier instead of asking the wrapped object.
Imports PCDLRN
Imports System.ComponentModel
Imports System.Windows

''' <summary>
''' The AlignCmnd field is set only by the two-argument constructor and cannot be replaced
''' afterwards. When it is Nothing, every forwarding member fails on a null reference; only Uid,
''' Command and the event remain usable.
''' </summary>
Public Class ClsAlignCmndWrapper
    Implements AlignCmnd
    Implements INotifyPropertyChanged

#Region "Constants"
    ''' <summary>
    ''' Name of the Class
    ''' used for error handling
    ''' </summary>
    ''' <remarks></remarks>
    Const ConstClassName As String = "ClsAlignCmndWrapper"
#End Region 'Constants

#Region "Properties"
    ''' <summary>
    ''' Access to DMIS Commands
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly AlignCmnd As AlignCmnd
#End Region 'Properties

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Constructor for a new Command
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _AlignCmnd As AlignCmnd, ByVal _Cmds As Commands)
        ' The caption of the warning box is built from the class name, so a failure here can be
        ' told apart from failures in other wrappers.
        Dim CurrentProcedureName As String = String.Format("{0} - Sub New()", ConstClassName)
        Try
            ' With Nothing for the command, the constructor returns at once and leaves both the
            ' wrapped command and Uid unset, just like the parameterless constructor.
            If _AlignCmnd Is Nothing Then
                Exit Sub
            End If
            ' The command is stored before the identifier is built. If ClsUID fails, the catch
            ' below reports it and only Uid stays unset.
            Me.AlignCmnd = _AlignCmnd
            ' The identifier is built from the Command that owns the alignment object, together
            ' with the Commands collection supplied by the caller.
            Me.Uid = New ClsUID(_AlignCmnd.Parent, _Cmds)
        Catch ex As Exception
            ' Errors are reported in a warning box and not rethrown. The object is still returned,
            ' possibly with Uid unset.
            MessageBox.Show(ex.Message, CurrentProcedureName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
#End Region 'Constructor


#Region "Public Properties"

    ''' <summary>
    ''' Backing field for Uid; it is the only link Command and Parent use to reach the owning
    ''' command.
    ''' </summary>
    Private _Uid As ClsUID

    Public Property Uid() As ClsUID
        Get
            Return _Uid
        End Get
        Set(ByVal Value As ClsUID)
            _Uid = Value
        End Set
    End Property



    Public ReadOnly Property Command() As Command
        Get
            ' Looked up through ClsUID on each read, so it reflects whatever FindCommandFromUid
            ' finds at that moment; Uid must be set.
            Return Uid.FindCommandFromUid
        End Get
    End Property

#End Region 'Public Properties

#Region "Methods"

    Public Overrides Function ToString() As String
        ' Returns the runtime type name of the stored object rather than any alignment data, and
        ' needs the stored command to be set.
        Return Me.AlignCmnd.GetType.ToString
    End Function

    ''' <summary>
    ''' Raised only through OnPropertyChanged, which a derived class can call; the setters below
    ''' write straight through to the wrapped command without raising it.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' The Add*Feat methods pass the feature ID unchanged and return the wrapped command's Boolean
    ''' result; the wrapper adds no validation of its own.
    ''' </summary>
    Function AddLevelFeat(ByVal ID As String) As Boolean _
        Implements PCDLRN.IAlignCommand.AddLevelFeat
        Return Me.AlignCmnd.AddLevelFeat(ID)
    End Function

    Function AddRotateFeat(ByVal ID As String) As Boolean _
        Implements PCDLRN.IAlignCommand.AddRotateFeat
        Return Me.AlignCmnd.AddRotateFeat(ID)
    End Function

    Function AddOriginFeat(ByVal ID As String) As Boolean _
        Implements PCDLRN.IAlignCommand.AddOriginFeat
        Return AlignCmnd.AddOriginFeat(ID)
    End Function

    ''' <summary>
    ''' The tolerance is forwarded as given, with no range check in the wrapper.
    ''' </summary>
    Function AddBestFitFeat(ByVal ID As String, ByVal Tolerance As Double) As Boolean _
        Implements PCDLRN.IAlignCommand.AddBestFitFeat
        Return AlignCmnd.AddBestFitFeat(ID, Tolerance)
    End Function

    Sub CalculateMatrices() _
        Implements PCDLRN.IAlignCommand.CalculateMatrices
        ' Nothing is returned here; any effect of the calculation is visible only through the
        ' wrapped command's own members afterwards.
        AlignCmnd.CalculateMatrices()
    End Sub

    Function CalculateDeviation(ByVal Item As Integer, ByRef deviation_before As Double, ByRef ijk_before As Double, ByRef deviation_after As Double, ByRef ijk_after As Double) As Boolean _
        Implements PCDLRN.IAlignCommand.CalculateDeviation
        ' The ByRef arguments are passed straight through, so the values the wrapped command
        ' writes into them reach the caller's variables; Item is forwarded as is.
        Return AlignCmnd.CalculateDeviation(Item, deviation_before, ijk_before, deviation_after, ijk_after)
    End Function

    Sub CalculateStatistics(ByRef MEAN As Double, ByRef STDDEV As Double) _
        Implements PCDLRN.IAlignCommand.CalculateStatistics
        ' MEAN and STDDEV are outputs, filled by the wrapped command through ByRef and handed back
        ' to the caller.
        AlignCmnd.CalculateStatistics(MEAN, STDDEV)
    End Sub

    Function GetFeatureIdByIndex(ByVal index As Integer) As String _
        Implements PCDLRN.IAlignCommand.GetFeatureIdByIndex
        ' The index is forwarded unchanged with no bounds check here, so out-of-range handling is
        ' left to the wrapped command.
        Return AlignCmnd.GetFeatureIdByIndex(index)
    End Function

    Sub GetBFIterations(ByRef max_iterations As Integer, ByRef actual_iterations As Integer) _
        Implements PCDLRN.IAlignCommand.GetBFIterations
        ' Both iteration counts come back to the caller through ByRef.
        AlignCmnd.GetBFIterations(max_iterations, actual_iterations)
    End Sub

    Function CalculateDeviation2(ByVal Item As Integer, ByRef nAxisUsed As Integer, ByRef dTheoXYZAfter As Double, ByRef dMeasXYZAfter As Double, ByRef dDeviationAfter As Double, ByRef dIJKAfter As Double) As Boolean _
        Implements PCDLRN.IAlignCommand.CalculateDeviation2
        ' As with CalculateDeviation, all five ByRef outputs are filled by the wrapped call and
        ' copied back to the caller.
        Return AlignCmnd.CalculateDeviation2(Item, nAxisUsed, dTheoXYZAfter, dMeasXYZAfter, dDeviationAfter, dIJKAfter)
    End Function

    ''' <summary>
    ''' About Which Axis should the Alignment be done
    ''' </summary>
    Public Property AboutAxis() As PCDLRN.ENUM_AXIS_TYPE Implements PCDLRN.IAlignCommand.AboutAxis
        Get
            ' Reads and writes go straight to the wrapped command and nothing is cached, so the
            ' value always reflects its current state; every property below follows the same
            ' pattern.
            Return Me.AlignCmnd.AboutAxis
        End Get
        Set(ByVal value As PCDLRN.ENUM_AXIS_TYPE)
            AlignCmnd.AboutAxis = value
        End Set
    End Property

    Public Property AXIS() As PCDLRN.ENUM_AXIS_TYPE Implements PCDLRN.IAlignCommand.AXIS
        Get
            Return Me.AlignCmnd.AXIS
        End Get
        Set(ByVal value As PCDLRN.ENUM_AXIS_TYPE)
            AlignCmnd.AXIS = value
        End Set
    End Property

    Public Property ExternalID() As String Implements PCDLRN.IAlignCommand.ExternalID
        Get
            Return Me.AlignCmnd.ExternalID
        End Get
        Set(ByVal value As String)
            AlignCmnd.ExternalID = value
        End Set
    End Property

    Public Property FeatID() As String Implements PCDLRN.IAlignCommand.FeatID
        Get
            Return Me.AlignCmnd.FeatID
        End Get
        Set(ByVal value As String)
            AlignCmnd.FeatID = value
        End Set
    End Property

    Public Property FeatID2() As String Implements PCDLRN.IAlignCommand.FeatID2
        Get
            Return Me.AlignCmnd.FeatID2
        End Get
        Set(ByVal value As String)
            AlignCmnd.FeatID2 = value
        End Set
    End Property

    Public Property FindCad() As Boolean Implements PCDLRN.IAlignCommand.FindCad
        Get
            Return Me.AlignCmnd.FindCad
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.FindCad = value
        End Set
    End Property

    Public Property ID() As String Implements PCDLRN.IAlignCommand.ID
        Get
            Return Me.AlignCmnd.ID
        End Get
        Set(ByVal value As String)
            AlignCmnd.ID = value
        End Set
    End Property

    Public Property InitID() As String Implements PCDLRN.IAlignCommand.InitID
        Get
            Return Me.AlignCmnd.InitID
        End Get
        Set(ByVal value As String)
            AlignCmnd.InitID = value
        End Set
    End Property

    Public Property MeasAllFeat() As Boolean Implements PCDLRN.IAlignCommand.MeasAllFeat
        Get
            Return Me.AlignCmnd.MeasAllFeat
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.MeasAllFeat = value
        End Set
    End Property

    Public Property Offset() As Double Implements PCDLRN.IAlignCommand.Offset
        Get
            Return Me.AlignCmnd.Offset
        End Get
        Set(ByVal value As Double)
            AlignCmnd.Offset = value
        End Set
    End Property

    Public Property PointTolerance() As Double Implements PCDLRN.IAlignCommand.PointTolerance
        Get
            Return Me.AlignCmnd.PointTolerance
        End Get
        Set(ByVal value As Double)
            AlignCmnd.PointTolerance = value
        End Set
    End Property

    Public Property RepierceCad() As Boolean Implements PCDLRN.IAlignCommand.RepierceCad
        Get
            Return Me.AlignCmnd.RepierceCad
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.RepierceCad = value
        End Set
    End Property

    Public Property UseBodyAxis() As Boolean Implements PCDLRN.IAlignCommand.UseBodyAxis
        Get
            Return Me.AlignCmnd.UseBodyAxis
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.UseBodyAxis = value
        End Set
    End Property

    Public Property Workplane() As PCDLRN.ENUM_PLANE_TYPE Implements PCDLRN.IAlignCommand.Workplane
        Get
            Return Me.AlignCmnd.Workplane
        End Get
        Set(ByVal value As PCDLRN.ENUM_PLANE_TYPE)
            AlignCmnd.Workplane = value
        End Set
    End Property

    Public ReadOnly Property Parent() As PCDLRN.Command Implements PCDLRN.IAlignCommand.Parent
        Get
            ' Parent does not ask the wrapped command; it goes through Command and the stored
            ' identifier, so it needs Uid and not the wrapped object.
            Return Me.Command
        End Get
    End Property

    Public ReadOnly Property NumInputs() As Integer Implements PCDLRN.IAlignCommand.NumInputs
        Get
            ' A read-only count, taken from the wrapped command at each access.
            Return Me.AlignCmnd.NumInputs
        End Get
    End Property

    Public Property Angle() As PCDLRN.PointData Implements PCDLRN.IAlignCommand.Angle
        Get
            ' Angle and BFOffset return the PointData the wrapped command returns, and the setters
            ' pass the caller's object on; the wrapper keeps no copy of its own.
            Return Me.AlignCmnd.Angle
        End Get
        Set(ByVal value As PCDLRN.PointData)
            AlignCmnd.Angle = value
        End Set
    End Property

    Public Property BFOffset() As PCDLRN.PointData Implements PCDLRN.IAlignCommand.BFOffset
        Get
            Return Me.AlignCmnd.BFOffset
        End Get
        Set(ByVal value As PCDLRN.PointData)
            AlignCmnd.BFOffset = value
        End Set
    End Property

    Public Property AverageError() As Boolean Implements PCDLRN.IAlignCommand.AverageError
        Get
            Return Me.AlignCmnd.AverageError
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.AverageError = value
        End Set
    End Property

    Public Property ExternalFileID() As String Implements PCDLRN.IAlignCommand.ExternalFileID
        Get
            Return Me.AlignCmnd.ExternalFileID
        End Get
        Set(ByVal value As String)
            AlignCmnd.ExternalFileID = value
        End Set
    End Property

    Public ReadOnly Property MachineToPartMatrix() As PCDLRN.DmisMatrix Implements PCDLRN.IAlignCommand.MachineToPartMatrix
        Get
            ' Both matrices are read-only here and come from the wrapped command on each access.
            Return Me.AlignCmnd.MachineToPartMatrix
        End Get
    End Property

    Public ReadOnly Property CadToPartMatrix() As PCDLRN.DmisMatrix Implements PCDLRN.IAlignCommand.CadToPartMatrix
        Get
            Return Me.AlignCmnd.CadToPartMatrix
        End Get
    End Property

    Public Property MeasAllFeatAlways() As Boolean Implements PCDLRN.IAlignCommand.MeasAllFeatAlways
        Get
            Return Me.AlignCmnd.MeasAllFeatAlways
        End Get
        Set(ByVal value As Boolean)
            AlignCmnd.MeasAllFeatAlways = value
        End Set
    End Property

    Public Property IterativeLevelAxis() As PCDLRN.PAXISTYPE Implements PCDLRN.IAlignCommand.IterativeLevelAxis
        Get
            ' The three iterative axis properties forward PAXISTYPE values unchanged in both
            ' directions.
            Return Me.AlignCmnd.IterativeLevelAxis
        End Get
        Set(ByVal value As PCDLRN.PAXISTYPE)
            AlignCmnd.IterativeLevelAxis = value
        End Set
    End Property

    Public Property IterativeRotateAxis() As PCDLRN.PAXISTYPE Implements PCDLRN.IAlignCommand.IterativeRotateAxis
        Get
            Return Me.AlignCmnd.IterativeRotateAxis
        End Get
        Set(ByVal value As PCDLRN.PAXISTYPE)
            AlignCmnd.IterativeRotateAxis = value
        End Set
    End Property

    Public Property IterativeOriginAxis() As PCDLRN.PAXISTYPE Implements PCDLRN.IAlignCommand.IterativeOriginAxis
        Get
            Return Me.AlignCmnd.IterativeOriginAxis
        End Get
        Set(ByVal value As PCDLRN.PAXISTYPE)
            AlignCmnd.IterativeOriginAxis = value
        End Set
    End Property

#End Region 'Methods
End Class
