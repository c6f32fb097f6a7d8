' Defines serializable containers for the default settings of automatic measurement features, and
' writes some of those settings into a live PCDLRN.Command. A shared base class holds the common
' settings. Its Write_Defaults writes the show-details, auto-move and autofill fields. The circle,
' edge and round-slot classes override Write_Defaults: they call the base first, then write their
' own values through toggle indices, numbered text fields and FeatCmd properties. Each override
' returns the base result only if its own writes all finish, and any exception ends the method
' with an error message box and a False result. The remaining feature classes only store values,
' and PCDAllFeatures wraps one line-settings instance behind a protected property.
Imports System.Xml.Serialization
Imports PCDLRN
Imports System.Windows
Imports Common.ProcessIPDFile.CNC_Commands
Namespace ProcessIPDFile

#Region "Auto Features"

    ''' <summary>
    ''' Holds exactly one line-settings object; derived classes reach it only through the protected
    ''' auto property.
    ''' </summary>
    <Serializable()> _
    Public Class PCDAllFeatures
        ''' <summary>
        ''' Created together with the owning object, so auto returns a usable instance until a
        ''' setter assigns something else, including Nothing.
        ''' </summary>
        Private oDefAutoLine As New PCDAutoLine
        ''' <summary>
        ''' Protected, so it is not part of the public surface; the getter hands out the stored
        ''' reference, so changes made through it affect the field.
        ''' </summary>
        Protected Property auto() As PCDAutoLine
            Get
                Return Me.oDefAutoLine
            End Get
            Set(ByVal value As PCDAutoLine)
                ' Replaces the held instance outright; no copy is taken, and the previous object
                ' is no longer referenced from here.
                Me.oDefAutoLine = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Class ist benötigt um Common Eigenschaften zu definieren
    ''' der akt. Auto Feature ist von hier abgeleitet
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' DebuggerBrowsable Never hides each raw field in debugger variable windows, so only the
        ''' matching public property shows there; the same attribute is repeated on every base field
        ''' below.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected sID As String
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected iShow_Details As Integer
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected iCoord_Type As Integer
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected iMove_Type As Integer
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected dF_AutoMove As Double
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected iThickness_Type As Integer
        <DebuggerBrowsable(DebuggerBrowsableState.Never)> _
        Protected dF_Thickness As Double

#End Region
        ''' <summary>
        ''' The properties of this class, like those of every class below, pass values straight to
        ''' the fields with no range or sign check. Any integer or double is accepted here and is
        ''' first used when a Write_Defaults method hands it to the command.
        ''' </summary>
        Public Property ID() As String
            Get
                Return sID
            End Get
            Set(ByVal value As String)
                sID = value
            End Set
        End Property
        Public Property Show_Details() As Integer
            Get
                Return iShow_Details
            End Get
            Set(ByVal value As Integer)
                iShow_Details = value
            End Set
        End Property
        Public Property Coord_Type() As Integer
            Get
                Return iCoord_Type
            End Get
            Set(ByVal value As Integer)
                iCoord_Type = value
            End Set
        End Property
        Public Property Move_Type() As Integer
            Get
                Return iMove_Type
            End Get
            Set(ByVal value As Integer)
                iMove_Type = value
            End Set
        End Property
        Public Property F_AutoMove() As Double
            Get
                Return dF_AutoMove
            End Get
            Set(ByVal value As Double)
                dF_AutoMove = value
            End Set
        End Property
        Public Property Thickness_Type() As Integer
            Get
                Return iThickness_Type
            End Get
            Set(ByVal value As Integer)
                iThickness_Type = value
            End Set
        End Property
        Public Property F_Thickness() As Double
            Get
                Return dF_Thickness
            End Get
            Set(ByVal value As Double)
                dF_Thickness = value
            End Set
        End Property

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Overridable so each feature class can add its own fields after calling this one first.
        ''' Writes the FT_SHOW_DETAILS and FT_AUTO_MOVE toggles and the auto-move length as text. It
        ''' then tries the second auto-move distance in its own guarded block and finally sets
        ''' FT_AUTOFILL. cmd is never reassigned, so passing it ByRef leaves the caller's reference
        ''' as it was.
        ''' </summary>
        Public Overridable Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
            ' The result is set to True only once every write has completed. A failed write
            ' is reported through the message box and leaves the result False.
            Write_Defaults = False

            Try

                Dim var As PCDLRN.Variable
                Dim VarY As PCDLRN.Variable
                var = cmd.SolveExpression("GETSETTING(""LangStr(NO)"")")
                VarY = cmd.SolveExpression("GETSETTING(""LangStr(YES)"")")

                ' A non-feature command pauses execution only when a debugger is attached. Without
                ' a debugger the method carries on, and the later calls either succeed or throw
                ' into the outer Catch.
                If Not cmd.IsFeature Then
                    If Debugger.IsAttached Then Debugger.Break()
                End If

                ' Read once and used only inside the inner Try below.
                Dim fc As PCDLRN.FeatCmd = cmd.FeatureCommand

                ' A Nothing FeatureCommand again only breaks into an attached debugger. The one
                ' later use of fc sits in the inner Try, so a Nothing here does not change the
                ' method's result.
                If (fc Is Nothing) Then
                    If Debugger.IsAttached Then Debugger.Break()
                End If

                ' The stored integer goes in as the toggle index with type index 0. With the
                ' default value 0 the first toggle entry is chosen, because nothing upstream in
                ' this class replaces a zero.
                cmd.SetToggleString(Me.iShow_Details, PCDLRN.ENUM_FIELD_TYPES.FT_SHOW_DETAILS, 0)

                ' Verwenden von Fangbereich im Auto Move (Length/PCS)
                cmd.SetToggleString(Me.iMove_Type, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_MOVE, 0)

                ' Feld Verwenden von Fangbereich (Length/PCS)
                cmd.PutText(Me.F_AutoMove.ToString, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_MOVE_L, 0)
                ' Any exception in this block is caught and ignored, including a
                ' NullReferenceException from a Nothing fc, so it can never make the result False.
                ' The length has already been written as text just above, whether or not this
                ' assignment succeeds.
                Try
                    'Neu Deligate
                    fc.AutoMoveDistance2 = Me.F_AutoMove
                    ' Reads the second auto-move field back after the assignment. The returned
                    ' text is discarded, and any error from the call falls into the empty Catch
                    ' below.
                    cmd.GetText(ENUM_FIELD_TYPES.FT_AUTO_MOVE_L2, 1) ' Feldinhalt abholen!!!!!!!!!!

                Catch ex As Exception
                    'To avoid Exception for older version, ignoring error
                End Try
                ' Written last. If any earlier outer call throws, the autofill field is left
                ' unchanged and the function returns False.
                cmd.SetExpression("NO", CubitFieldData.ENUM_FIELD_TYPES.FT_AUTOFILL, 0)
                ' Reached only when every call outside the inner Try has succeeded.
                Write_Defaults = True

            Catch ex As Exception

                ' The exception is shown modally and not rethrown, so callers learn of a failure
                ' only through the False return value; fields written before the failing call stay
                ' set on the command.
                MessageBox.Show(ex.Message, "PCDCommonPropertysForAllAutoFeatutes - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Error)

            End Try

        End Function

        ''' <summary>
        ''' Writes only the auto-move toggle and distance, assigning AutoMoveDistance rather than
        ''' AutoMoveDistance2, without the text field or the autofill write. Unlike Write_Defaults,
        ''' it has no inner guard: a Nothing FeatureCommand makes the assignment throw into the
        ''' Catch, and the result stays False.
        ''' </summary>
        Public Overridable Function Write_Defaults_AutoMove(ByRef cmd As PCDLRN.Command) As Boolean
            ' As in Write_Defaults, the result is True only once both writes have completed.
            Write_Defaults_AutoMove = False

            Try
                ' Unlike the base Write_Defaults, no IsFeature check or debugger break comes
                ' before this read.
                Dim fc As PCDLRN.FeatCmd = cmd.FeatureCommand

                ' Auto Move Type schreiben: "Fangbereich"  abfangen
                cmd.SetToggleString(Me.iMove_Type, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_MOVE, 0)
                ' Feld Wert schreiben
                fc.AutoMoveDistance = Me.F_AutoMove
                ' Set only after both writes have returned without an exception.
                Write_Defaults_AutoMove = True

            Catch ex As Exception

                ' Same reporting as Write_Defaults: one modal box per failure, with the caption
                ' naming this method.
                MessageBox.Show(ex.Message, "PCDCommonPropertysForAllAutoFeatutes - Write_Defaults_AutoMove()", MessageBoxButton.OK, MessageBoxImage.Error)

            End Try
        End Function

    End Class

    ''' <summary>
    ''' Class stores all Properties for PCD Auto Line Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoLine
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Line settings are stored only. This class declares no Write_Defaults override, so a
        ''' Write_Defaults call on it runs the base method, which writes just Show_Details,
        ''' Move_Type and F_AutoMove.
        ''' </summary>
        Private iDisplay_Hits As Integer
        Private iBound_Type As Integer
        Private iN_Hits As Integer
        Private dF_Depth As Double
        Private bVoid_Detect As Integer

#End Region

        Public Property Display_Hits() As Integer
            Get
                Return iDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                iDisplay_Hits = value
            End Set
        End Property
        Public Property Bound_Type() As Integer
            Get
                Return iBound_Type
            End Get
            Set(ByVal value As Integer)
                iBound_Type = value
            End Set
        End Property
        Public Property N_Hits() As Integer
            Get
                Return iN_Hits
            End Get
            Set(ByVal value As Integer)
                iN_Hits = value
            End Set
        End Property
        Public Property F_Depth() As Double
            Get
                Return dF_Depth
            End Get
            Set(ByVal value As Double)
                dF_Depth = value
            End Set
        End Property
        Public Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()
            ' The base constructor sets nothing, so every Integer and Double field starts at 0 and
            ' ID starts as Nothing.
            MyBase.New()
        End Sub

    End Class

    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Plane Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoPlane
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Plane settings are stored only. As with the line class, there is no Write_Defaults
        ''' override here, so only the base fields reach a command through this type.
        ''' </summary>
        Private bDisplay_Hits As Integer
        Private iDisplay_Type As Integer
        Private iN_Hits As Integer
        ''' <summary>
        ''' Kept separately from N_Hits; neither value is checked against the other.
        ''' </summary>
        Private iN_Rows As Integer
        Private dF_Spacer As Double
        Private iPattern_Type As Integer 'Pattern Type (4/9 Points)
        Private bVoid_Detect As Integer

#End Region

        Public Property Display_Hits() As Integer
            Get
                Return bDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                bDisplay_Hits = value
            End Set
        End Property
        Public Property Display_Type() As Integer
            Get
                Return iDisplay_Type
            End Get
            Set(ByVal value As Integer)
                iDisplay_Type = value
            End Set
        End Property
        Public Property N_Hits() As Integer
            Get
                Return iN_Hits
            End Get
            Set(ByVal value As Integer)
                iN_Hits = value
            End Set
        End Property
        Public Property N_Rows() As Integer
            Get
                Return iN_Rows
            End Get
            Set(ByVal value As Integer)
                iN_Rows = value
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Public Property Pattern_Type() As Integer
            Get
                Return iPattern_Type
            End Get
            Set(ByVal value As Integer)
                iPattern_Type = value
            End Set
        End Property
        Public Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()
            ' Leaves all plane fields at their type defaults of 0.
            MyBase.New()
        End Sub

    End Class  'PCD Auto Feature Plane


    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Circle Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoCircle
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Drives a Select Case in Write_Defaults: 1 writes the NO text and 2 the YES text into
        ''' field 236. Any other value, including the default 0, writes nothing, so the command
        ''' keeps its current setting.
        ''' </summary>
        Private bDisplay_Hits As Integer ' Integer : Anzeige
        ''' <summary>
        ''' Toggle index for FT_FE_TYPE.
        ''' </summary>
        Private iFoundHole_Type As Integer ' Integer : Begrenzung
        ''' <summary>
        ''' Toggle index for FT_FE_TYPE2.
        ''' </summary>
        Private iCirc_Type As Integer ' Integer : Circumference / Segment
        ''' <summary>
        ''' Toggle index for FT_BF_MATH_TYPE.
        ''' </summary>
        Private iBF_Math_Type As Integer ' Integer: Best Fit Math Typ (Gauß/LS)
        ''' <summary>
        ''' Same 1/2 rule as Display_Hits, applied to field 46.
        ''' </summary>
        Private bReadPos_Type As Integer ' Integer : Sollposition einlesen
        ''' <summary>
        ''' Same 1/2 rule, applied to field 44.
        ''' </summary>
        Private bUsePin_Type As Integer ' Integer : Einpunktantasten
        ''' <summary>
        ''' Assigned to FeatCmd.NumHits.
        ''' </summary>
        Private iN_Hits As Integer 'Integer: Anzahl  Hits 
        Private iInit_Hits As Integer
        ''' <summary>
        ''' Assigned to FeatCmd.PermHits, right after NumHits.
        ''' </summary>
        Private iPerm_Hits As Integer ' Integer : Min.Anzahl Hits 
        ''' <summary>
        ''' Toggle index for FT_AUTO_ONERROR.
        ''' </summary>
        Private iAuto_Onerror_Type As Integer ' Integer : Fehlerschalter 
        ''' <summary>
        ''' Assigned to FeatCmd.Spacer.
        ''' </summary>
        Private dF_Spacer As Double
        ''' <summary>
        ''' Written with ToString into field 76 with type index 1, while the other text fields use
        ''' type index 0. ToString follows the current thread culture, so 1.5 becomes "1,5" under a
        ''' culture that uses a decimal comma.
        ''' </summary>
        Private dF_Pitch As Double
        ''' <summary>
        ''' Assigned to FeatCmd.Depth.
        ''' </summary>
        Private dF_Depth As Double
        ''' <summary>
        ''' Toggle index for FT_VOID_DETECT, the last circle field written.
        ''' </summary>
        Private iVoid_Detect As Integer

#End Region

        Public Property Display_Hits() As Integer
            Get
                Return bDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                bDisplay_Hits = value
            End Set
        End Property
        Public Property FoundHole_Type() As Integer
            Get
                Return iFoundHole_Type
            End Get
            Set(ByVal value As Integer)
                iFoundHole_Type = value
            End Set
        End Property
        Public Property Circ_Type() As Integer
            Get
                Return iCirc_Type
            End Get
            Set(ByVal value As Integer)
                iCirc_Type = value
            End Set
        End Property
        Public Property BF_Math_Type() As Integer
            Get
                Return iBF_Math_Type
            End Get
            Set(ByVal value As Integer)
                iBF_Math_Type = value
            End Set
        End Property
        Public Property ReadPos_Type() As Integer
            Get
                Return bReadPos_Type
            End Get
            Set(ByVal value As Integer)
                bReadPos_Type = value
            End Set
        End Property
        Public Property UsePin_Type() As Integer
            Get
                Return bUsePin_Type
            End Get
            Set(ByVal value As Integer)
                bUsePin_Type = value
            End Set
        End Property
        Public Property N_Hits() As Integer
            Get
                Return iN_Hits
            End Get
            Set(ByVal value As Integer)
                iN_Hits = value
            End Set
        End Property
        Public Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property
        Public Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value
            End Set
        End Property
        Public Property Auto_Onerror_Type() As Integer
            Get
                Return iAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                iAuto_Onerror_Type = value
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Public Property F_Pitch() As Double
            Get
                Return dF_Pitch
            End Get
            Set(ByVal value As Double)
                dF_Pitch = value
            End Set
        End Property
        Public Property F_Depth() As Double
            Get
                Return dF_Depth
            End Get
            Set(ByVal value As Double)
                dF_Depth = value
            End Set
        End Property
        Public Property Void_Detect() As Integer
            Get
                Return iVoid_Detect
            End Get
            Set(ByVal value As Integer)
                iVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' First rejects a Nothing command, then writes the common fields through the base, then
        ''' the circle fields in a fixed order. It returns the base result only after every circle
        ''' write has finished. True therefore means both parts succeeded, while a failed base write
        ''' still returns False even though the circle fields were written.
        ''' </summary>
        Public Overrides Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
            Write_Defaults = False

            Try

                ' The thrown exception lands in this method's own Catch, so a Nothing cmd gives
                ' one message box and False before the base method is ever called.
                If cmd Is Nothing Then
                    Throw New Exception("Write_Defaults - Cmd is Nothing")
                End If
                ' The base result is only stored, not checked, so the circle writes go ahead even
                ' when the common writes failed; the base has already shown its own message box in
                ' that case.
                Dim bCommonOk As Boolean = MyBase.Write_Defaults(cmd) 'Write Common Properties

                Dim var As PCDLRN.Variable
                Dim VarY As PCDLRN.Variable
                ' The yes and no texts passed to PutText come from evaluating these setting
                ' expressions through the command, not from fixed literals in this code.
                var = cmd.SolveExpression("GETSETTING(""LangStr(NO)"")")
                VarY = cmd.SolveExpression("GETSETTING(""LangStr(YES)"")")

                ' If this is Nothing, the first fc assignment (NumHits) throws into the Catch. The
                ' toggle and text fields written before that point stay set.
                Dim fc As PCDLRN.FeatCmd = cmd.FeatureCommand

                ' Schreiben der Parameter
                Select Case Me.Display_Hits
                    ' Example: with Display_Hits = 1 the NO text goes into field 236, and with 2
                    ' the YES text. Any other value falls through both Cases and writes nothing.
                    Case 1
                        cmd.PutText(var.StringValue, 236, 0)    '// Parameter "Display hits" - Einzelanzeige der Hits abwählen
                    Case 2
                        cmd.PutText(VarY.StringValue, 236, 0)   '// Parameter "Display hits" - Einzelanzeige der Hits anwählen
                End Select

                ' Verwenden von Begrenzungsbreiten
                cmd.SetToggleString(Me.FoundHole_Type, PCDLRN.ENUM_FIELD_TYPES.FT_FE_TYPE, 0)

                ' Verwenden von "Einzelkreis oder Segment"
                cmd.SetToggleString(Me.Circ_Type, PCDLRN.ENUM_FIELD_TYPES.FT_FE_TYPE2, 0)

                ' Verwenden von Best Fit Math Type(Gauß/LS)
                cmd.SetToggleString(Me.BF_Math_Type, PCDLRN.ENUM_FIELD_TYPES.FT_BF_MATH_TYPE, 0)

                ' Verwenden von Sollposition einlesen
                Select Case Me.ReadPos_Type
                    ' The same 1 = NO, 2 = YES mapping, applied to field 46; the default 0 writes
                    ' nothing.
                    Case 1
                        cmd.PutText(var.StringValue, 46, 0)    '// Parameter "Sollposition einlesen" abwählen
                    Case 2
                        cmd.PutText(VarY.StringValue, 46, 0)   '// Parameter "Sollposition einlesen" anwählen
                End Select

                ' Verwenden von Einpunktantasten
                Select Case Me.UsePin_Type
                    ' The same mapping again, applied to field 44.
                    Case 1
                        cmd.PutText(var.StringValue, 44, 0)
                    Case 2
                        cmd.PutText(VarY.StringValue, 44, 0)
                End Select

                ' Nr.Hits
                fc.NumHits = Me.N_Hits


                ' Min. Anzahl Hits MinimumHits
                fc.PermHits = Me.Perm_Hits

                'Fehlerschalter -> Messung löschen und nochmal endleos loop
                cmd.SetToggleString(Me.Auto_Onerror_Type, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_ONERROR, 0)  '461

                ' Spacer Typ adapt
                fc.Spacer = Me.F_Spacer

                ' Pitch
                cmd.PutText(Me.F_Pitch.ToString, 76, 1)

                ' Depth/Tiefe
                fc.Depth = Me.F_Depth

                ' Kontrolle auf Void (Lücken/Holes) im Merkmalsablauf
                cmd.SetToggleString(Me.Void_Detect, PCDLRN.ENUM_FIELD_TYPES.FT_VOID_DETECT, 0)
                ' Reached only after every circle write has returned, so any exception above skips
                ' this line and leaves the result False.
                Write_Defaults = bCommonOk


            Catch ex As Exception

                ' Nothing written earlier is rolled back; the command keeps every field set before
                ' the failing call.
                MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Error)

            End Try
        End Function

        ''' <summary>
        ''' All circle fields start at 0 until the caller sets them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
    End Class  'Circle

    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Cylinder Feature
    ''' </summary>
    ''' <remarks>PROFILT -31, PROFILW 32</remarks>
    <Serializable()> _
    Public Class PCDAutoCylinder
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Cylinder settings are stored only. No Write_Defaults override is declared here, so only
        ''' Show_Details, Move_Type and F_AutoMove are written when this type's Write_Defaults runs.
        ''' </summary>
        Private iDisplay_Hits As Integer
        Private iTheoBF_Type As Integer
        Private iFoundHole_Type As Integer ' Integer : Begrenzung
        Private iCirc_Type As Integer ' Integer : Circumferenc (True/Segment)
        Private iBF_Math_Type As Integer ' Integer : Best Fit Math Typ (Gauß/LS)
        Private bReadPos_Type As Integer ' Integer : Sollposition einlesen
        Private iN_Hits As Integer 'Integer: Anzahl  Hits 
        ''' <summary>
        ''' Row count, stored next to N_Hits with no relation enforced between the two.
        ''' </summary>
        Private iN_Rows As Integer
        Private iInit_Hits As Integer
        Private iPerm_Hits As Integer ' Integer : Min.Anzahl Hits 
        Private bAuto_Onerror_Type As Integer ' Integer : Fehlerschalter 
        Private dF_Spacer As Double
        Private dF_Pitch As Double
        Private dF_Depth As Double
        Private bVoid_Detect As Integer

#End Region

        Public Property Display_Hits() As Integer
            Get
                Return iDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                iDisplay_Hits = value
            End Set
        End Property
        Public Property TheoBF_Type() As Integer
            Get
                Return iTheoBF_Type
            End Get
            Set(ByVal value As Integer)
                iTheoBF_Type = value
            End Set
        End Property
        Public Property FoundHole_Type() As Integer
            Get
                Return iFoundHole_Type
            End Get
            Set(ByVal value As Integer)
                iFoundHole_Type = value
            End Set
        End Property
        Public Property Circ_Type() As Integer
            Get
                Return iCirc_Type
            End Get
            Set(ByVal value As Integer)
                iCirc_Type = value
            End Set
        End Property
        Public Property BF_Math_Type() As Integer
            Get
                Return iBF_Math_Type
            End Get
            Set(ByVal value As Integer)
                iBF_Math_Type = value
            End Set
        End Property
        Public Property ReadPos_Type() As Integer
            Get
                Return bReadPos_Type
            End Get
            Set(ByVal value As Integer)
                bReadPos_Type = value
            End Set
        End Property

        Public Property N_Hits() As Integer
            Get
                Return Me.iN_Hits
            End Get
            Set(ByVal value As Integer)
                Me.iN_Hits = value
            End Set
        End Property
        Public Property N_Rows() As Integer
            Get
                Return Me.iN_Rows
            End Get
            Set(ByVal value As Integer)
                Me.iN_Rows = value
            End Set
        End Property
        Public Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property
        Public Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value 'Min. Anzahl Hits
            End Set
        End Property
        Public Property Auto_Onerror_Type() As Integer
            Get
                Return bAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                bAuto_Onerror_Type = value
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Public Property F_Pitch() As Double
            Get
                Return dF_Pitch
            End Get
            Set(ByVal value As Double)
                dF_Pitch = value
            End Set
        End Property
        Public Property F_Depth() As Double
            Get
                Return dF_Depth
            End Get
            Set(ByVal value As Double)
                dF_Depth = value
            End Set
        End Property
        Public Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()
            ' Leaves every cylinder field at 0 until the caller assigns values.
            MyBase.New()
        End Sub

    End Class  'Zylinder

    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Edge Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoEdge
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Toggle index for FT_MEASURE_ORDER, the first edge field written.
        ''' </summary>
        Private iMeasure_Order_Type As Integer ' Integer: Meas. Order
        Private iInit_Hits As Integer ' InitHits 
        ''' <summary>
        ''' Assigned to FeatCmd.PermHits.
        ''' </summary>
        Private iPerm_Hits As Integer 'Min. Anzahl Hits
        ''' <summary>
        ''' Toggle index for FT_AUTO_ONERROR.
        ''' </summary>
        Private bAuto_Onerror_Type As Integer
        ''' <summary>
        ''' Toggle index for FT_EDGE_TYPE, written just before the numeric thickness.
        ''' </summary>
        Private iEdgeThickness_type As Integer
        ''' <summary>
        ''' Assigned to FeatCmd.EdgeThickness once the edge-type toggle has been set.
        ''' </summary>
        Private dF_EdgeThickness As Double
        ''' <summary>
        ''' Assigned to FeatCmd.Spacer.
        ''' </summary>
        Private dF_Spacer As Double
        ''' <summary>
        ''' Assigned to FeatCmd.Depth.
        ''' </summary>
        Private dF_Depth As Double
        ''' <summary>
        ''' Assigned to FeatCmd.Indent.
        ''' </summary>
        Private dF_Indent As Double
        ''' <summary>
        ''' Toggle index for FT_VOID_DETECT, written last.
        ''' </summary>
        Private bVoid_Detect As Integer
#End Region

        Public Property Measure_Order_Type() As Integer
            Get
                Return iMeasure_Order_Type
            End Get
            Set(ByVal value As Integer)
                iMeasure_Order_Type = value
            End Set
        End Property
        Public Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property
        Public Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value 'Min. Anzahl Hits
            End Set
        End Property
        Public Property Auto_Onerror_Type() As Integer
            Get
                Return bAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                bAuto_Onerror_Type = value
            End Set
        End Property
        Public Property EdgeThickness_type() As Integer
            Get
                Return iEdgeThickness_type
            End Get
            Set(ByVal value As Integer)
                iEdgeThickness_type = value
            End Set
        End Property
        Public Property F_EdgeThickness() As Double
            Get
                Return Me.dF_EdgeThickness
            End Get
            Set(ByVal value As Double)
                Me.dF_EdgeThickness = value
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Public Property F_Depth() As Double
            Get
                Return dF_Depth
            End Get
            Set(ByVal value As Double)
                dF_Depth = value
            End Set
        End Property
        Public Property F_Indent() As Double
            Get
                Return Me.dF_Indent
            End Get
            Set(ByVal value As Double)
                Me.dF_Indent = value
            End Set
        End Property
        Public Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as the circle override: null check, base write, then edge
        ''' fields, returning the base result. Every edge value is written unconditionally, with no
        ''' 1/2 Select Case, so a default 0 is sent as-is to each toggle and property.
        ''' </summary>
        Public Overrides Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
            Write_Defaults = False

            Try

                ' A Nothing cmd ends the method in its own Catch with False, before the base runs.
                If cmd Is Nothing Then
                    Throw New Exception("Write_Defaults - Cmd is Nothing")
                End If
                ' Stored, not checked; the edge fields are written even if the common part failed.
                Dim bCommonOk As Boolean = MyBase.Write_Defaults(cmd) 'Write Common Properties

                Dim var As PCDLRN.Variable
                Dim VarY As PCDLRN.Variable
                var = cmd.SolveExpression("GETSETTING(""LangStr(NO)"")")
                VarY = cmd.SolveExpression("GETSETTING(""LangStr(YES)"")")

                ' If this is Nothing, the PermHits assignment throws after the measure-order
                ' toggle has already been written.
                Dim fc As PCDLRN.FeatCmd = cmd.FeatureCommand


                ' Schreiben der Parameter
                'Messrichtung/Einpunktantasten
                cmd.SetToggleString(Me.Measure_Order_Type, PCDLRN.ENUM_FIELD_TYPES.FT_MEASURE_ORDER, 0)

                ' Min.Anzahl Hits
                fc.PermHits = Me.Perm_Hits

                'Fehlerschalter -> Messung löschen und nochmal endleos loop
                cmd.SetToggleString(Me.Auto_Onerror_Type, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_ONERROR, 0)  '461

                'EdgeThickness
                cmd.SetToggleString(Me.EdgeThickness_type, PCDLRN.ENUM_FIELD_TYPES.FT_EDGE_TYPE, 0)
                ' Comes after the FT_EDGE_TYPE toggle, so the value is written once the thickness
                ' type has been set on the command.
                fc.EdgeThickness = Me.F_EdgeThickness

                ' Spacer Typ adapt
                fc.Spacer = Me.F_Spacer

                ' Depth / Spacer
                fc.Depth = Me.F_Depth



                ' Indent / Einrückung
                fc.Indent = Me.F_Indent


                ' Kontrolle auf Void (Lücken/Holes) im Merkmalsablauf
                cmd.SetToggleString(Me.Void_Detect, PCDLRN.ENUM_FIELD_TYPES.FT_VOID_DETECT, 0)  '512
                ' Only reached when every edge write succeeded; the base result then decides the
                ' return value.
                Write_Defaults = bCommonOk


            Catch ex As Exception

                ' Shows the error modally; earlier field writes remain on the command.
                MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Error)

            End Try
        End Function

        Public Sub New()
            ' All edge fields start at 0 until assigned.
            MyBase.New()
        End Sub

    End Class  'Kante

    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Round Slot Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoRoundSlot
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Same 1/2 rule as the circle: 1 writes the NO text and 2 the YES text into field 236, and
        ''' any other value writes nothing.
        ''' </summary>
        Private iDisplay_Hits As Integer
        ''' <summary>
        ''' Toggle index for FT_FE_TYPE.
        ''' </summary>
        Private iFoundHole_Type As Integer ' Integer : Begrenzung
        ''' <summary>
        ''' Same 1/2 rule, applied to field 46.
        ''' </summary>
        Private bReadPos_Type As Integer ' Integer : Read Position
        ''' <summary>
        ''' Same 1/2 rule, applied to field 44.
        ''' </summary>
        Private bUsePin_Type As Integer 'Use Pins
        ''' <summary>
        ''' Assigned to FeatCmd.NumHits.
        ''' </summary>
        Private iN_Hits As Integer 'Integer: Anzahl  Hits 
        Private iInit_Hits As Integer
        ''' <summary>
        ''' Assigned to FeatCmd.PermHits.
        ''' </summary>
        Private iPerm_Hits As Integer ' Integer : Min.Anzahl Hits 
        ''' <summary>
        ''' Toggle index for FT_AUTO_ONERROR.
        ''' </summary>
        Private bAuto_Onerror_Type As Integer ' Integer : Fehlerschalter 
        ''' <summary>
        ''' Assigned to FeatCmd.Spacer.
        ''' </summary>
        Private dF_Spacer As Double
        ''' <summary>
        ''' Assigned to FeatCmd.Depth.
        ''' </summary>
        Private dF_Depth As Double
        ''' <summary>
        ''' Held as text. Write_Defaults converts it with CDbl for the point data and also writes
        ''' the unconverted string into field 30. Text that CDbl cannot parse under the current
        ''' culture therefore ends the method with False.
        ''' </summary>
        Private _Meas_Angle As String
        ''' <summary>
        ''' Toggle index for FT_VOID_DETECT.
        ''' </summary>
        Private bVoid_Detect As Integer

#End Region


        Public Property Display_Hits() As Integer
            Get
                Return Me.iDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                Me.iDisplay_Hits = value
            End Set
        End Property
        Public Property FoundHole_Type() As Integer
            Get
                Return Me.iFoundHole_Type
            End Get
            Set(ByVal value As Integer)
                Me.iFoundHole_Type = value
            End Set
        End Property
        Public Property ReadPos_Type() As Integer
            Get
                Return Me.bReadPos_Type
            End Get
            Set(ByVal value As Integer)
                Me.bReadPos_Type = value
            End Set
        End Property
        Public Property UsePin_Type() As Integer
            Get
                Return Me.bUsePin_Type
            End Get
            Set(ByVal value As Integer)
                Me.bUsePin_Type = value
            End Set
        End Property
        Public Property N_Hits() As Integer
            Get
                Return Me.iN_Hits
            End Get
            Set(ByVal value As Integer)
                Me.iN_Hits = value
            End Set
        End Property
        Public Property Init_Hits() As Integer
            Get
                Return Me.iInit_Hits
            End Get
            Set(ByVal value As Integer)
                Me.iInit_Hits = value
            End Set
        End Property
        Public Property Perm_Hits() As Integer
            Get
                Return Me.iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                Me.iPerm_Hits = value
            End Set
        End Property
        Public Property Auto_Onerror_Type() As Integer
            Get
                Return Me.bAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                Me.bAuto_Onerror_Type = value
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return Me.dF_Spacer
            End Get
            Set(ByVal value As Double)
                Me.dF_Spacer = value
            End Set
        End Property
        Public Property F_Depth() As Double
            Get
                Return Me.dF_Depth
            End Get
            Set(ByVal value As Double)
                Me.dF_Depth = value
            End Set
        End Property
        ''' <summary>
        ''' No parsing happens when the value is set; a string that is not a number is only noticed
        ''' when Write_Defaults calls CDbl.
        ''' </summary>
        Public Property Meas_Angle() As String
            Get
                Return Me._Meas_Angle
            End Get
            Set(ByVal value As String)
                Me._Meas_Angle = value
            End Set
        End Property

        Public Property Void_Detect() As Integer
            Get
                Return Me.bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                Me.bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' Works like the circle override, plus the measurement angle. The angle is written twice,
        ''' once as the X of a PointData through FeatCmd.PutData and once as raw text. The method
        ''' finishes with a redraw of the command. The base result is returned only if all of this
        ''' completes.
        ''' </summary>
        Public Overrides Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
            Write_Defaults = False

            Try

                ' A Nothing cmd ends the method in its own Catch with False, before the base or
                ' CreateObject runs.
                If cmd Is Nothing Then
                    Throw New Exception("Write_Defaults - Cmd is Nothing")
                End If
                ' The base result is stored and returned at the end; slot writes continue even if
                ' the base failed.
                Dim bCommonOk As Boolean = MyBase.Write_Defaults(cmd) 'Write Common Properties

                ' The point object is created from its COM ProgID before any slot field is
                ' written. If the created object is not a PointData, TryCast yields Nothing and
                ' the later pd.X assignment throws into the Catch. A CreateObject failure likewise
                ' skips all slot fields.
                Dim pd As PCDLRN.PointData = TryCast(CreateObject("PCDLRN.PointData", ""), PCDLRN.PointData)

                Dim var As PCDLRN.Variable
                Dim VarY As PCDLRN.Variable
                var = cmd.SolveExpression("GETSETTING(""LangStr(NO)"")")
                VarY = cmd.SolveExpression("GETSETTING(""LangStr(YES)"")")
                ' If this is Nothing, the NumHits assignment throws, and the toggles and text
                ' fields written before it stay set.
                Dim fc As PCDLRN.FeatCmd = cmd.FeatureCommand

                ' Schreiben der Parameter
                Select Case Me.Display_Hits
                    ' Example: Display_Hits = 2 writes the YES text into field 236; 0 or any value
                    ' other than 1 or 2 leaves that field untouched.
                    Case 1
                        cmd.PutText(var.StringValue, 236, 0)    '// Parameter "Display hits" - Einzelanzeige der Hits abwählen
                    Case 2
                        cmd.PutText(VarY.StringValue, 236, 0)   '// Parameter "Display hits" - Einzelanzeige der Hits anwählen
                End Select

                ' Verwenden von Begrenzungsbreiten
                cmd.SetToggleString(Me.FoundHole_Type, PCDLRN.ENUM_FIELD_TYPES.FT_FE_TYPE, 0)

                ' Verwenden von Sollposition einlesen
                Select Case Me.ReadPos_Type
                    ' The same 1 = NO, 2 = YES mapping, applied to field 46.
                    Case 1
                        cmd.PutText(var.StringValue, 46, 0)    '// Parameter "Sollposition einlesen" abwählen
                    Case 2
                        cmd.PutText(VarY.StringValue, 46, 0)   '// Parameter "Sollposition einlesen" anwählen
                End Select

                'Use Pins
                Select Case Me.UsePin_Type
                    ' The same mapping, applied to field 44.
                    Case 1
                        cmd.PutText(var.StringValue, 44, 0)
                    Case 2
                        cmd.PutText(VarY.StringValue, 44, 0)
                End Select

                ' Nr.Hits
                fc.NumHits = Me.N_Hits

                ' Min. Anzahl Hits MinimumHits
                fc.PermHits = Me.Perm_Hits

                'Fehlerschalter -> Messung löschen und nochmal endleos loop
                cmd.SetToggleString(Me.Auto_Onerror_Type, PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_ONERROR, 0)  '461

                ' Spacer Typ adapt
                fc.Spacer = Me.F_Spacer

                ' Depth/Tiefe
                fc.Depth = Me.F_Depth

                ' Messwinkel
                pd.X = CDbl(Me.Meas_Angle)
                ' Only X of the point is assigned before it is passed on; the remaining arguments
                ' are passed exactly as written. Example: Meas_Angle "90" gives pd.X = 90.0.
                fc.PutData(pd, 16, 100, 13, "", 0)
                ' The original string, not the converted Double, goes into field 30, so "90"
                ' appears there exactly as stored.
                cmd.PutText(Me.Meas_Angle, 30, 0)

                ' Kontrolle auf Void (Lücken/Holes) im Merkmalsablauf
                cmd.SetToggleString(Me.Void_Detect, PCDLRN.ENUM_FIELD_TYPES.FT_VOID_DETECT, 0)  '512
                ' Runs once, after every field has been written. An exception in any earlier write
                ' skips it.
                cmd.ReDraw()
                ' Reached only when every slot write and the redraw have finished.
                Write_Defaults = bCommonOk


            Catch ex As Exception

                ' Reports the error modally; field writes made before the failure are not undone.
                MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Error)

            End Try
        End Function

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()
            ' Meas_Angle starts as Nothing and the numeric fields start at 0.
            MyBase.New()
        End Sub

    End Class  'Runder Nutenstab

    ''' <summary>
    ''' Class stores all Parameters for PCD Auto Sphere Feature
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class PCDAutoSphere
        Inherits PCDCommonPropertysForAllAutoFeatutes

#Region "Members"

        ''' <summary>
        ''' Sphere settings are stored only. With no Write_Defaults override here, only the common
        ''' fields reach a command through this type.
        ''' </summary>
        Private bDisplay_Hits As Integer
        Private iN_Hits As Integer
        Private iN_Rows As Integer
        Private iInit_Hits As Integer
        Private iPerm_Hits As Integer 'Min. Anzahl Hits
        Private dF_Spacer As Double
        ''' <summary>
        ''' The first start/end angle pair; nothing here requires the start to be below the end.
        ''' </summary>
        Private dStart_Ang As Double
        Private dEnd_Ang As Double
        ''' <summary>
        ''' The second start/end angle pair, stored independently of the first with no range check.
        ''' </summary>
        Private dStart_Ang2 As Double
        Private dEnd_Ang2 As Double
        Private bVoid_Detect As Integer

#End Region

        Public Property Display_Hits() As Integer
            Get
                Return bDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                bDisplay_Hits = value
            End Set
        End Property


        Public Property N_Hits() As Integer
            Get
                Return iN_Hits
            End Get
            Set(ByVal value As Integer)
                iN_Hits = value
            End Set
        End Property
        Public Property N_Rows() As Integer
            Get
                Return iN_Rows
            End Get
            Set(ByVal value As Integer)
                iN_Rows = value
            End Set
        End Property
        Public Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property
        Public Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value 'Min. Anzahl Hits
            End Set
        End Property
        Public Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Public Property Start_Ang() As Double
            Get
                Return dStart_Ang
            End Get
            Set(ByVal value As Double)
                dStart_Ang = value
            End Set
        End Property
        Public Property End_Ang() As Double
            Get
                Return dEnd_Ang
            End Get
            Set(ByVal value As Double)
                dEnd_Ang = value
            End Set
        End Property
        Public Property Start_Ang2() As Double
            Get
                Return dStart_Ang2
            End Get
            Set(ByVal value As Double)
                dStart_Ang2 = value
            End Set
        End Property
        Public Property End_Ang2() As Double
            Get
                Return dEnd_Ang2
            End Get
            Set(ByVal value As Double)
                dEnd_Ang2 = value
            End Set
        End Property


        Public Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property

        ''' <summary>
        ''' The Sub constructor.
        ''' </summary>
        Public Sub New()
            ' All angles, counts and the spacer start at 0 until the caller assigns them.
            MyBase.New()
        End Sub

    End Class  'Kugel

#End Region


End Namespace
