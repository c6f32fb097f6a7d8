' Wraps one PCDLRN command, found through a ClsUID, and exposes its theoretical center, vector,
' avoidance-move type and safe distance. The constructor reads these values once from the
' command's toolkit data fields and stores them. Command, Commands and ID are not stored: each
' read looks the command up again from uid, so uid must be set first. Errors during construction
' are shown in a message box rather than thrown, which can leave the object only partly filled.
' GetReferencedFeature returns a feature command's first text field.
Option Explicit On
Option Strict On

Imports System
Imports System.Windows
Imports Common.Math.SOLLETIX
Imports PCDLRN
Imports Common.CommonEnumerations

Imports Common.PCDWrapper.ClsCommand

Public Class ClsESFFeature

#Region "Constants"
    ''' <summary>
    ''' Used in the caption of the constructor's warning message box.
    ''' </summary>
    Private Const ConstClassName As String = "ClsESFFeature"
#End Region

#Region "Private Properties"
    '/// <summary>
    '/// Variable storing value of <see cref="_uid"/>
    '/// </summary>
    Private _uid As ClsUID

    '/// <summary>
    '/// Variable storing value of <see cref="_TheoCenter"/>
    '/// </summary>
    Private _TheoCenter As Common.Math.SOLLETIX.Point

    '/// <summary>
    '/// Variable storing value of <see cref="_TheoVector"/>
    '/// </summary>
    Private _TheoVector As Vektor3

    ''' <summary>
    ''' Set from the toolkit integer "AvoidanceMove": 0 to 3 map to NONE, BACKWARD, FORWARD and
    ''' OPTIMIZED. Any other value leaves this field at its default.
    ''' </summary>
    Private _AutoMoveType As ENUM_AUTOMOVE
    ''' <summary>
    ''' Read from "SafeDistance" whatever the move type, so it is filled even when the type is NONE.
    ''' </summary>
    Private _AutoMoveDistance As Double
    Private _ReferencedFeature As String
#End Region

#Region "Properties"
    '/// <summary>
    '/// uid of the command
    '/// </summary>
    Public Property uid() As ClsUID
        Get
            Return _uid
        End Get
        Set(ByVal value As ClsUID)
            _uid = value
        End Set
    End Property


    '/// <summary>
    '/// Theoretical Center
    '/// </summary>
    Public Property TheoCenter() As Common.Math.SOLLETIX.Point
        Get
            Return _TheoCenter
        End Get
        Set(ByVal value As Common.Math.SOLLETIX.Point)
            _TheoCenter = value
        End Set
    End Property

    '/// <summary>
    '/// Theoretical Vector
    '/// </summary>
    Public Property TheoVector() As Vektor3
        Get
            Return _TheoVector
        End Get
        Set(ByVal value As Vektor3)
            _TheoVector = value
        End Set
    End Property

    Public Property AutoMoveType() As ENUM_AUTOMOVE
        Get
            Return _AutoMoveType
        End Get
        Set(ByVal Value As ENUM_AUTOMOVE)
            _AutoMoveType = Value
        End Set
    End Property

    Public Property AutoMoveDistance() As Double
        Get
            Return _AutoMoveDistance
        End Get
        Set(ByVal Value As Double)
            _AutoMoveDistance = Value
        End Set
    End Property

    ''' <summary>
    ''' Resolves the command from uid on every read, then returns that command's ID.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return Command.ID
        End Get
    End Property

    Public Property ReferencedFeature() As String
        Get
            Return _ReferencedFeature
        End Get
        Set(ByVal Value As String)
            _ReferencedFeature = Value
        End Set
    End Property

    Public ReadOnly Property Command() As PCDLRN.Command
        Get
            ' Performs a fresh lookup on each access, so repeated reads each search for the
            ' command again.
            Return uid.FindCommandFromUid
        End Get
    End Property

    Public ReadOnly Property Commands() As PCDLRN.Commands
        Get
            ' The collection that contains the command, taken from the command's Parent.
            Return Command.Parent
        End Get
    End Property
#End Region

#Region "Constructor"
    '/// <summary>
    '/// Creates new measured Feature
    '/// </summary>
    '/// <param name="_uid">uid of the feature</param>
    Public Sub New(ByRef _uid As ClsUID)
        Dim theMethod As String = String.Format("{0} - {1}", ConstClassName, "Sub New()")
        Try
            Me.uid = _uid
            ' Uses the parameter directly, which is the same object just stored in uid.
            Dim aCommand As PCDLRN.Command = _uid.FindCommandFromUid
            'FindCommand
            Dim strDP As String = String.Empty
            ' Commands whose type description starts with "VWB" keep these values under
            ' "DP1"-prefixed field names. For example, such a command reads "DP1TheoCenter.X",
            ' while any other command reads "TheoCenter.X".
            If aCommand.TypeDescription.StartsWith("VWB") Then
                strDP = "DP1"
            End If
            ' CDbl converts each toolkit value. A value that cannot be converted raises an
            ' exception, which skips every later assignment in the constructor.
            Me.TheoCenter = New Common.Math.SOLLETIX.Point With {
                .X = CDbl(aCommand.GetToolkitData(strDP & "TheoCenter.X")),
                .Y = CDbl(aCommand.GetToolkitData(strDP & "TheoCenter.Y")),
                .Z = CDbl(aCommand.GetToolkitData(strDP & "TheoCenter.Z"))
            }
            Me.TheoVector = New Vektor3 With {
                .I = CDbl(aCommand.GetToolkitData(strDP & "TheoVector.X")),
                .J = CDbl(aCommand.GetToolkitData(strDP & "TheoVector.Y")),
                .K = CDbl(aCommand.GetToolkitData(strDP & "TheoVector.Z"))
            }
            'Automove
            Select Case CInt(aCommand.GetToolkitData("AvoidanceMove"))
                ' Example: a toolkit value of 2 selects FORWARD.
                Case 0
                    Me.AutoMoveType = ENUM_AUTOMOVE.NONE
                Case 1
                    Me.AutoMoveType = ENUM_AUTOMOVE.BACKWARD
                Case 2
                    Me.AutoMoveType = ENUM_AUTOMOVE.FORWARD
                Case 3
                    Me.AutoMoveType = ENUM_AUTOMOVE.OPTIMIZED
            End Select
            Me.AutoMoveDistance = CDbl(aCommand.GetToolkitData("SafeDistance"))

        Catch ex As Exception
            ' The exception is swallowed, so the constructor still returns an object. Fields after
            ' the failing step keep their defaults.
            MessageBox.Show(ex.Message, theMethod, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
#End Region

#Region "Private Methods"
    Private Function GetReferencedFeature() As String
        '*******************************************************************************
        'Gibt zurück
        '*******************************************************************************
        Dim strReturn As String = String.Empty
        'Fertigungszeichnungsmaß
        Dim aFeatCmd As PCDLRN.FeatCmd
        Dim theMethod As String = String.Format("{0} - {1}", "ClsMeasuredFeature", "GetReferencedFeature")
        Try
            ' Only feature commands are inspected; for any other command the method returns an
            ' empty string.
            If Command.IsFeature Then
                'Hole Feature
                aFeatCmd = Command.FeatureCommand
                'Feature 1
                Dim strFeature1 As String = aFeatCmd.GetInputID(0)
                Dim strFeature2 As String = aFeatCmd.GetInputID(1)
                Dim strText1 As String = Command.GetText(PCDLRN.ENUM_FIELD_TYPES.TEXT, 0)
                Dim strText2 As String = Command.GetText(PCDLRN.ENUM_FIELD_TYPES.TEXT, 1)
                ' Only the first text field decides the result, and it is used only when it is
                ' non-empty.
                If Not String.IsNullOrEmpty(strText1) Then
                    strReturn = strText1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, theMethod, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        ' Empty when the command is not a feature, when the first text field is blank, or after an
        ' error.
        Return strReturn
    End Function

#End Region
End Class
