' Holds serializable snapshots of measurement-routine commands, plus lookups over grouped
' commands. oOnePPDimension reads a dimension command and records its unique ID in an oCmdUid. For
' two of its handled type codes it then walks the routine forward, turning each following command
' into an oDimensionAxis until a closing type code is met. oOnePPComment captures a comment's text
' and position, and oAllPPComments and oAllPPDimensions only hold lists of these objects.
' oMeasuredFeatures and oToolkitFeatures search observable collections of command groups by the ID
' of each group's first command, and oCmdUid and clsUid hold the Hi/Lo pair filled by GetUniqueID.
Imports System.Collections.ObjectModel
Imports System.Windows

Namespace ProcessThePPCommands
<Serializable()> Public Class oAllPPComments
    Private _PPComments As List(Of oOnePPComment) = New List(Of oOnePPComment)
    Public Property PPDimensions() As List(Of oOnePPComment)
        Get
            Return _PPComments
        End Get
        Set(value As List(Of oOnePPComment))
            _PPComments = value
        End Set
    End Property
End Class

<Serializable()> Public Class oOnePPComment
    ''' <summary>
    ''' Initialised up front so GetUniqueID can write straight into Hi and Lo. VB passes the
    ''' properties ByRef by copying them out and writing the returned values back.
    ''' </summary>
    Public Property StartLocation As oCmdUid = New oCmdUid
    Public Property Comment As String

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Records the command's unique ID and its CommentCommand text; the counter is left as it was
    ''' passed.
    ''' </summary>
    Public Sub New(ByRef curPCDCmd As PCDLRN.Command, ByRef iCmdCounter As Integer)
        With curPCDCmd
            .GetUniqueID(StartLocation.Hi, StartLocation.Lo)
            Comment = .CommentCommand.Comment
        End With
    End Sub
End Class

<Serializable()> Public Class oAllPPDimensions
    Public Property PPDimensions As List(Of oOnePPDimension) = New List(Of oOnePPDimension)
End Class

Public Class oOnePPDimension
    Protected _name As String
    Public Overridable Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
    Public Property StartLocation As oCmdUid = New oCmdUid
    Public Property Axis As List(Of oDimensionAxis) = New List(Of oDimensionAxis)
    Public Property EndLocation As oCmdUid = New oCmdUid
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Dispatches on the command's type code. Four codes take the distance path, which reads only
    ''' this command. Codes 1000 and 1200 walk forward and add one to the caller's iCmdCounter for
    ''' each command stepped onto. Any other type leaves the object with no name and default
    ''' locations.
    ''' </summary>
    Public Sub New(ByRef curPCDCmd As PCDLRN.Command, ByRef iCmdCounter As Integer)
        Select Case curPCDCmd.Type
            Case CType(1109, PCDLRN.OBTYPE) : ProcessDistanceDimension(curPCDCmd)
            Case CType(1107, PCDLRN.OBTYPE) : ProcessDistanceDimension(curPCDCmd)
            Case CType(1108, PCDLRN.OBTYPE) : ProcessDistanceDimension(curPCDCmd)
            Case CType(1106, PCDLRN.OBTYPE) : ProcessDistanceDimension(curPCDCmd)
            Case CType(1000, PCDLRN.OBTYPE) : ProcessLocationDimension(curPCDCmd, iCmdCounter)
            Case CType(1200, PCDLRN.OBTYPE) : ProcessTruePositionDimension(curPCDCmd, iCmdCounter)
            Case Else
        End Select
    End Sub
    Protected _Feat1_ID As String
    Public Overridable Property Feat1_ID() As String
        Get
            Return _Feat1_ID
        End Get
        Set(value As String)
            _Feat1_ID = value
        End Set
    End Property
    Protected _Feat2_ID As String
    Public Overridable Property Feat2_ID() As String
        Get
            Return _Feat2_ID
        End Get
        Set(value As String)
            _Feat2_ID = value
        End Set
    End Property
    Protected _Feat3_ID As String
    Public Overridable Property Feat3_ID() As String
        Get
            Return _Feat3_ID
        End Get
        Set(value As String)
            _Feat3_ID = value
        End Set
    End Property
    ''' <summary>
    ''' Reads only the current command, so the cursor and counter are untouched. StartLocation and
    ''' Name both describe the dimension command itself.
    ''' </summary>
    Public Sub ProcessDistanceDimension(ByRef curCmd As PCDLRN.Command)
        With curCmd
            .GetUniqueID(StartLocation.Hi, StartLocation.Lo)
            Name = .ID
            _Feat1_ID = .DimensionCommand.Feat1
            _Feat2_ID = .DimensionCommand.Feat2
        End With
    End Sub
    ''' <summary>
    ''' Turns every command after the dimension into an axis until one of type 1001 is reached (or the
    ''' program ends). That command's ID becomes EndLocation.
    ''' </summary>
    Public Sub ProcessLocationDimension(ByRef curCmd As PCDLRN.Command, ByRef iCmdCounter As Integer)
        With curCmd
            .GetUniqueID(StartLocation.Hi, StartLocation.Lo)
            Name = .ID
            With .DimensionCommand
                _Feat1_ID = .Feat1
            End With
            ' Next() moves curCmd itself, and because curCmd is ByRef the caller holds the moved
            ' object after the loop. If the routine ends before a closing command, EndLocation
            ' keeps the oCmdUid it was created with.
            Do
                If Not curCmd.Next() Then Exit Do
                iCmdCounter += 1
                Select Case curCmd.Type
                    ' Prev() steps back off the closing command, so a following Next() lands on it
                    ' rather than past it. Example: with the dimension at position 10, axes at 11
                    ' to 13 and the closing command at 14, the counter rises by 4 and curCmd ends
                    ' on 13.
                    Case CType(1001, PCDLRN.OBTYPE) : curCmd.GetUniqueID(EndLocation.Hi, EndLocation.Lo) : curCmd.Prev() : Exit Do
                    Case Else : ProcessDimensionAxis(curCmd)
                End Select
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Performs the same walk as ProcessLocationDimension, except that the closing command is
    ''' recognised by type code 1201 instead of 1001.
    ''' </summary>
    Public Sub ProcessTruePositionDimension(ByRef curCmd As PCDLRN.Command, ByRef iCmdCounter As Integer)
        With curCmd
            .GetUniqueID(StartLocation.Hi, StartLocation.Lo)
            Name = .ID
            With .DimensionCommand
                _Feat1_ID = .Feat1
            End With
            Do
                If Not curCmd.Next() Then Exit Do
                iCmdCounter += 1
                Select Case curCmd.Type
                    Case CType(1201, PCDLRN.OBTYPE) : curCmd.GetUniqueID(EndLocation.Hi, EndLocation.Lo) : curCmd.Prev() : Exit Do
                    Case Else : ProcessDimensionAxis(curCmd)
                End Select
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Builds one axis from the command the cursor is on. The calling loops do not filter, so every
    ''' command between the start and the closing type becomes an axis whatever its type.
    ''' </summary>
    Public Sub ProcessDimensionAxis(ByRef curCmd As PCDLRN.Command)
        Dim dimensionCmd As PCDLRN.DimensionCmd = curCmd.DimensionCommand
        Axis.Add(New oDimensionAxis)
        Dim newAxis As oDimensionAxis = Axis(Axis.Count - 1)
        newAxis.PCDDimensionCmd = dimensionCmd
        ' The axis takes the parent dimension's Name, not the axis command's own ID.
        newAxis.Name = Name
        curCmd.GetUniqueID(newAxis.UID.Hi, newAxis.UID.Lo)
        ' Looks the command up again by its unique ID so the axis keeps an object fixed on this
        ' command. Storing curCmd instead would leave every axis holding the same cursor, which
        ' keeps moving.
        newAxis.PCDCmd = curCmd.Parent.FindByUniqueID(newAxis.UID.Hi, newAxis.UID.Lo)
    End Sub
End Class

''' <summary>
''' ProcessDimensionAxis sets only PCDCmd, PCDDimensionCmd, Name and UID. Type, the index and count
''' properties, UIDStartDimensionCmd, FeatureID and the two flags keep their defaults unless a
''' caller assigns them.
''' </summary>
<Serializable()> Public Class oDimensionAxis
    Protected _PCDCmd As PCDLRN.Command
    Public Overridable Property PCDCmd() As PCDLRN.Command
        Get
            Return _PCDCmd
        End Get
        Set(value As PCDLRN.Command)
            _PCDCmd = value
        End Set
    End Property
    Protected _PCDDimensionCmd As PCDLRN.DimensionCmd
    Public Overridable Property PCDDimensionCmd() As PCDLRN.DimensionCmd
        Get
            Return _PCDDimensionCmd
        End Get
        Set(value As PCDLRN.DimensionCmd)
            _PCDDimensionCmd = value
        End Set
    End Property
    Protected _type As PCDLRN.OBTYPE
    Public Overridable Property Type() As PCDLRN.OBTYPE
        Get
            Return _type
        End Get
        Set(value As PCDLRN.OBTYPE)
            _type = value
        End Set
    End Property
    Protected _name As String
    Public Overridable Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
    Protected _UID As New oCmdUid
    Public Overridable Property UID() As oCmdUid
        Get
            Return _UID
        End Get
        Set(value As oCmdUid)
            _UID = value
        End Set
    End Property
    ''' <summary>
    ''' Where is the Axis command located relative to other commands in the PP being processed
    ''' </summary>
    Public Property NumberInPP As Integer
    Public Property IndexOfTheDimensionInPPTheAxisBelongsTo As Integer
    ''' <summary>
    ''' In case of Location Diemnsion (multi axis) what sequence is the axis being executed
    '''Throughout the PP being processed
    ''' </summary>
    Public Property IndexInDimension As Integer
    ''' <summary>
    ''' Number of axis this location dimension has within the PP
    ''' </summary>
    Public Property TotalNumberOfAxisInTheDimensionCmd As Integer
    Public Overridable Property UIDStartDimensionCmd As New oCmdUid
    Protected _FeatureID As String
    Public Overridable Property FeatureID() As String
        Get
            Return _FeatureID
        End Get
        Set(value As String)
            _FeatureID = value
        End Set
    End Property
    Private _IsLocation As Boolean
    Public Overridable Property IsLocation() As Boolean
        Get
            Return _IsLocation
        End Get
        Set(value As Boolean)
            _IsLocation = value
        End Set
    End Property
    Private _IsDistance As Boolean
    Public Overridable Property IsDistance() As Boolean
        Get
            Return _IsDistance
        End Get
        Set(value As Boolean)
            _IsDistance = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class

''' <summary>
''' Holds the Hi/Lo pair returned by GetUniqueID; FindByUniqueID takes the same pair to locate a
''' command within its routine.
''' </summary>
Public Class oCmdUid
    Protected _Lo As Integer
    Public Overridable Property Lo() As Integer
        Get
            Return _Lo
        End Get
        Set(value As Integer)
            _Lo = value
        End Set
    End Property
    Protected _Hi As Integer
    Public Overridable Property Hi() As Integer
        Get
            Return _Hi
        End Get
        Set(value As Integer)
            _Hi = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class

Public Class oMeasuredFeatures
    Inherits ObservableCollection(Of PCDCommandClass)
    Public Sub New()
    End Sub
    ''' <param name="ID">Looks for a part of the main feature.  Only one feature with a hit is assumed to have a given ID</param>
    ''' <returns>first hit command found with the given ID or Nothing if no hit command is found for the ID.</returns>
    Public Function FindHitCommandByID(ByVal ID As String) As PCDLRN.Command
        FindHitCommandByID = Nothing
        For Each onePart As PCDCommandClass In Me
            If String.Equals(onePart(0).ID, ID) Then
                For Each oneCmd As PCDLRN.Command In onePart
                    If oneCmd.Type = CType(104, PCDLRN.OBTYPE) AndAlso onePart(0).Type = CType(201, PCDLRN.OBTYPE) Then
                        FindHitCommandByID = oneCmd
                        Exit Function
                    End If
                Next
            End If
        Next
    End Function
End Class
Public Class oToolkitFeatures
    Inherits ObservableCollection(Of PCDCommandClass)
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Returns the first command of the first group whose first command's ID matches exactly, or
    ''' Nothing if none does. Commands after item 0 are never inspected.
    ''' </summary>
    Public Function FindByID(ByVal ID As String) As PCDLRN.Command
        FindByID = Nothing
        For Each onePart As PCDCommandClass In Me
            'look at first command with part (only one PCDCommandClass existing for each part)
            If String.Equals(onePart.Item(0).ID, ID) Then
                FindByID = onePart(0) : Exit Function
            End If
        Next
    End Function
End Class

<Serializable()> Public Class clsUid
    Protected _Lo As Integer
    Protected _Hi As Integer

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes its arguments as Lo then Hi, the reverse of GetUniqueID's Hi, Lo order.
    ''' </summary>
    Public Sub New(ByVal iLo As Integer, ByVal iHi As Integer)
        _Lo = iLo
        _Hi = iHi
    End Sub
    ''' <summary>
    ''' Fills Hi and Lo from the command. If that throws, the message is shown and the object keeps
    ''' its default values rather than failing construction.
    ''' </summary>
    Public Sub New(ByVal cmdPCD As PCDLRN.Command)
        Try
            With cmdPCD
                .GetUniqueID(Me.Hi, Me.Lo)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "oUid  - New()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    Public Property Lo() As Integer
        Get
            Return _Lo
        End Get
        Set(value As Integer)
            _Lo = value
        End Set
    End Property
    Public Property Hi() As Integer
        Get
            Return _Hi
        End Get
        Set(value As Integer)
            _Hi = value
        End Set
    End Property
End Class
End Namespace
