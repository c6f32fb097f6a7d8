' Holds default measurement settings for laser round slots, spheres, square slots and surface
' points, and copies them onto a PCDLRN Command. Each class is a serializable set of Integer and
' Double properties over protected fields, so the values can be stored with the object and
' restored later. A caller fills or deserializes an instance and then calls Write_Defaults with a
' live command. That method writes toggle fields through SetToggleString and numeric fields
' through PutText, passes ring band, sound and, for surface points, outlier removal to the Write_
' helpers, and finishes with ReDraw. Write_Defaults catches its own errors and returns True or
' False.
Imports PCDLRN
Imports System.Windows
Imports Common.ProcessIPDFile.ProcessIPDFile
Imports Common.BasisKlassen

Namespace ProcessIPDFile
    <Serializable()> Partial Public Class DefaultsLaserRoundSlotClass
        Inherits DefaultsLaserBaseClass


        ''' <summary>
        ''' Round slot defaults. Write_Defaults sends this value to the DISPLAY_PROBE_PARAMETERS
        ''' toggle. The separate DisplayProbeParameters value goes to the PROBE_PARAMETERS toggle,
        ''' so these two fields pair up crosswise with the enum names. It starts at 0.
        ''' </summary>
        Protected _DisplayAdcvancedParameters As Integer = 0
        Public Property DisplayAdcvancedParameters() As Integer
            Get
                Return Me._DisplayAdcvancedParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayAdcvancedParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1, while every other field initialized in this class starts at 0 or the type
        ''' default.
        ''' </summary>
        Protected _Coord_Type As Integer = 1
        Public Property Coord_Type() As Integer
            Get
                Return Me._Coord_Type
            End Get
            Set(ByVal value As Integer)
                Me._Coord_Type = value
            End Set
        End Property

        Protected _BFMathType As Integer
        Public Property BFMathType() As Integer
            Get
                Return Me._BFMathType
            End Get
            Set(ByVal value As Integer)
                Me._BFMathType = value
            End Set
        End Property

        Protected _MeasureWidth As Integer
        Public Property MeasureWidth() As Integer
            Get
                Return Me._MeasureWidth
            End Get
            Set(ByVal value As Integer)
                Me._MeasureWidth = value
            End Set
        End Property

        Protected _Thickness_Type As Integer
        Public Property Thickness_Type() As Integer
            Get
                Return Me._Thickness_Type
            End Get
            Set(ByVal value As Integer)
                Me._Thickness_Type = value
            End Set
        End Property

        ''' <summary>
        ''' Sent to the LRN_MEAS_THICK field through PutText. No range check is made here, so
        ''' whatever Double is stored reaches the command unchanged.
        ''' </summary>
        Protected _Thickness As Double
        Public Property Thickness() As Double
            Get
                Return Me._Thickness
            End Get
            Set(ByVal value As Double)
                Me._Thickness = value
            End Set
        End Property

        ''' <summary>
        ''' Sent to the LRN_MEAS_DEPTH field. The surface point class has no equivalent.
        ''' </summary>
        Protected _Depth As Double
        Public Property Depth() As Double
            Get
                Return Me._Depth
            End Get
            Set(ByVal value As Double)
                Me._Depth = value
            End Set
        End Property

        ''' <summary>
        ''' Toggle value for the AUTO_WRIST_RECOVER field. It is written as the third toggle, after
        ''' the two display toggles.
        ''' </summary>
        Protected _AutoWrist As Integer = 0
        Public Property AutoWrist() As Integer
            Get
                Return Me._AutoWrist
            End Get
            Set(ByVal value As Integer)
                Me._AutoWrist = value
            End Set
        End Property

        Protected _DisplayProbeParameters As Integer = 0
        Public Property DisplayProbeParameters() As Integer
            Get
                Return Me._DisplayProbeParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayProbeParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Never written by PutText or SetToggleString directly. Write_Defaults hands it to
        ''' Write_Sound together with the command, after the ring band.
        ''' </summary>
        Protected _Sound As Integer = 0
        Public Property Sound As Integer
            Get
                Return Me._Sound
            End Get
            Set(value As Integer)
                Me._Sound = value
            End Set
        End Property

        ''' <summary>
        ''' Sent to HOR_CLIPPING. Its vertical counterpart below goes to VER_CLIPPING right after
        ''' it.
        ''' </summary>
        Protected _HorizontalClipping As Double
        Public Property HorizontalClipping() As Double
            Get
                Return Me._HorizontalClipping
            End Get
            Set(ByVal value As Double)
                Me._HorizontalClipping = value
            End Set
        End Property

        Protected _VerticalClipping As Double
        Public Property VerticalClipping() As Double
            Get
                Return Me._VerticalClipping
            End Get
            Set(ByVal value As Double)
                Me._VerticalClipping = value
            End Set
        End Property

        ''' <summary>
        ''' Passed to Write_Ringband rather than written to a field here, so any translation of the
        ''' stored integer happens in that helper.
        ''' </summary>
        Protected _Ringband As Integer = 0
        Public Property Ringband() As Integer
            Get
                Return Me._Ringband
            End Get
            Set(ByVal value As Integer)
                Me._Ringband = value
            End Set
        End Property

        ''' <summary>
        ''' Written to INNER_OFFSET as the last field before the redraw, just after OuterOffset is
        ''' written to OUTER_OFFSET.
        ''' </summary>
        Protected _InnerOffset As Double
        Public Property InnerOffset() As Double
            Get
                Return Me._InnerOffset
            End Get
            Set(ByVal value As Double)
                Me._InnerOffset = value
            End Set
        End Property

        Protected _OuterOffset As Double
        Public Property OuterOffset() As Double
            Get
                Return Me._OuterOffset
            End Get
            Set(ByVal value As Double)
                Me._OuterOffset = value
            End Set
        End Property

        ''' <summary>
        ''' Pushes the stored round slot defaults onto cmd in a fixed order: three toggles, then
        ''' thickness, depth and both clippings, then ring band and sound through helpers, then
        ''' outer and inner offset. It then redraws the command. Returns True only when every step
        ''' completes. Any exception is shown to the user and turns into False. cmd is taken ByRef
        ''' but is never reassigned here.
        ''' </summary>
        Public Function Write_Defaults(ByRef cmd As Command) As Boolean
            Dim res As Boolean = False

            Try
                ' A missing command is turned into an exception so that the single Catch handles
                ' it like any other failure. The user sees the message, the result is False, and
                ' nothing is written.
                If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")
                ' The toggle writes come first. If one of them throws, none of the numeric fields
                ' below are touched.
                cmd.SetToggleString(DisplayAdcvancedParameters, ENUM_FIELD_TYPES.DISPLAY_PROBE_PARAMETERS)
                cmd.SetToggleString(DisplayProbeParameters, ENUM_FIELD_TYPES.PROBE_PARAMETERS)
                cmd.SetToggleString(AutoWrist, ENUM_FIELD_TYPES.AUTO_WRIST_RECOVER)
                ' Numeric fields follow the toggles. A failure part way leaves the earlier fields
                ' already set on the command.
                cmd.PutText(Thickness, ENUM_FIELD_TYPES.LRN_MEAS_THICK)
                cmd.PutText(Depth, ENUM_FIELD_TYPES.LRN_MEAS_DEPTH)
                cmd.PutText(HorizontalClipping, ENUM_FIELD_TYPES.HOR_CLIPPING)
                cmd.PutText(VerticalClipping, ENUM_FIELD_TYPES.VER_CLIPPING)
                ' The ring band and sound helpers receive the same command, so they act on the
                ' same object as the direct writes around them.
                Write_Ringband(Ringband, cmd)
                Write_Sound(Sound, cmd)
                cmd.PutText(OuterOffset, ENUM_FIELD_TYPES.OUTER_OFFSET)
                cmd.PutText(InnerOffset, ENUM_FIELD_TYPES.INNER_OFFSET)
                ' Reached only after all writes succeed. On any failure the command keeps whatever
                ' fields were already set but is not redrawn.
                cmd.ReDraw()
                res = True
            Catch ex As Exception
                ' The exception text appears in a modal warning box with a fixed caption.
                ' Execution then falls through to return False.
                System.Windows.MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try

            ' True means every field write and the redraw finished. False means an exception
            ' occurred at some step.
            Return res
        End Function

    End Class

    <Serializable()> Partial Public Class DefaultsLaserSphereClass
        Inherits DefaultsLaserBaseClass

        ''' <summary>
        ''' Sphere defaults. They match the round slot set except for MeasureWidth, and they add
        ''' MeasureMode, UseOutlierRemoval and a Double OutlierMultiplier. Write_Defaults also
        ''' writes the measure mode and outlier fields.
        ''' </summary>
        Protected _DisplayAdcvancedParameters As Integer = 0
        Public Property DisplayAdcvancedParameters() As Integer
            Get
                Return Me._DisplayAdcvancedParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayAdcvancedParameters = value
            End Set
        End Property

        Protected _Coord_Type As Integer = 1
        Public Property Coord_Type() As Integer
            Get
                Return Me._Coord_Type
            End Get
            Set(ByVal value As Integer)
                Me._Coord_Type = value
            End Set
        End Property

        Protected _BFMathType As Integer
        Public Property BFMathType() As Integer
            Get
                Return Me._BFMathType
            End Get
            Set(ByVal value As Integer)
                Me._BFMathType = value
            End Set
        End Property

        Protected _ThicknessType As Integer
        Public Property ThicknessType() As Integer
            Get
                Return Me._ThicknessType
            End Get
            Set(ByVal value As Integer)
                Me._ThicknessType = value
            End Set
        End Property

        Protected _Thickness As Double
        Public Property Thickness() As Double
            Get
                Return Me._Thickness
            End Get
            Set(ByVal value As Double)
                Me._Thickness = value
            End Set
        End Property

        Protected _Depth As Double
        Public Property Depth() As Double
            Get
                Return Me._Depth
            End Get
            Set(ByVal value As Double)
                Me._Depth = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and serialized with the object. The MEASURE_MODE toggle that Write_Defaults sends
        ''' comes from its local constant 1, not from this property.
        ''' </summary>
        Protected _MeasureMode As Integer
        Public Property MeasureMode() As Integer
            Get
                Return Me._MeasureMode
            End Get
            Set(ByVal value As Integer)
                Me._MeasureMode = value
            End Set
        End Property

        Protected _AutoWrist As Integer = 0
        Public Property AutoWrist() As Integer
            Get
                Return Me._AutoWrist
            End Get
            Set(ByVal value As Integer)
                Me._AutoWrist = value
            End Set
        End Property

        Protected _DisplayProbeParameters As Integer = 0
        Public Property DisplayProbeParameters() As Integer
            Get
                Return Me._DisplayProbeParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayProbeParameters = value
            End Set
        End Property

        Protected _Sound As Integer = 0
        Public Property Sound As Integer
            Get
                Return Me._Sound
            End Get
            Set(value As Integer)
                Me._Sound = value
            End Set
        End Property

        Protected _HorizontalClipping As Double
        Public Property HorizontalClipping() As Double
            Get
                Return Me._HorizontalClipping
            End Get
            Set(ByVal value As Double)
                Me._HorizontalClipping = value
            End Set
        End Property

        Protected _VerticalClipping As Double
        Public Property VerticalClipping() As Double
            Get
                Return Me._VerticalClipping
            End Get
            Set(ByVal value As Double)
                Me._VerticalClipping = value
            End Set
        End Property

        Protected _Ringband As Integer = 0
        Public Property Ringband() As Integer
            Get
                Return Me._Ringband
            End Get
            Set(ByVal value As Integer)
                Me._Ringband = value
            End Set
        End Property

        Protected _InnerOffset As Double
        Public Property InnerOffset() As Double
            Get
                Return Me._InnerOffset
            End Get
            Set(ByVal value As Double)
                Me._InnerOffset = value
            End Set
        End Property

        Protected _OuterOffset As Double
        Public Property OuterOffset() As Double
            Get
                Return Me._OuterOffset
            End Get
            Set(ByVal value As Double)
                Me._OuterOffset = value
            End Set
        End Property

        ''' <summary>
        ''' Write_Defaults maps 0 to toggle value 2 and 1 to toggle value 1 for LRN_OUTLIER_REMOVAL.
        ''' Any other number leaves that field untouched.
        ''' </summary>
        Protected _UseOutlierRemoval As Integer = 0
        Public Property UseOutlierRemoval() As Integer
            Get
                Return Me._UseOutlierRemoval
            End Get
            Set(ByVal value As Integer)
                Me._UseOutlierRemoval = value
            End Set
        End Property

        ''' <summary>
        ''' A Double here, while the surface point class stores the same setting as an Integer. It
        ''' goes to LRN_OUTLIER_MULTIPLIER.
        ''' </summary>
        Protected _OutlierMultiplier As Double
        Public Property OutlierMultiplier() As Double
            Get
                Return Me._OutlierMultiplier
            End Get
            Set(ByVal value As Double)
                Me._OutlierMultiplier = value
            End Set
        End Property

        ''' <summary>
        ''' Works like the round slot version: the same toggles, thickness, depth, clipping, ring
        ''' band, sound and offsets in the same order. It then adds a fixed measure mode toggle, the
        ''' outlier removal toggle and the outlier multiplier before the redraw. The error handling
        ''' and return value match the other classes.
        ''' </summary>
        Public Function Write_Defaults(ByRef cmd As Command) As Boolean
            Dim res As Boolean = False
            ' The measure mode toggle is always written as 1, whatever value the MeasureMode
            ' property holds.
            Const MEASURE_MODE As Integer = 1

            Try
                If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

                cmd.SetToggleString(DisplayAdcvancedParameters, ENUM_FIELD_TYPES.DISPLAY_PROBE_PARAMETERS)
                cmd.SetToggleString(DisplayProbeParameters, ENUM_FIELD_TYPES.PROBE_PARAMETERS)
                cmd.SetToggleString(AutoWrist, ENUM_FIELD_TYPES.AUTO_WRIST_RECOVER)
                ' The measure mode is set with the other toggles, before any numeric field. A
                ' failure here therefore stops the thickness and depth writes as well.
                cmd.SetToggleString(MEASURE_MODE, ENUM_FIELD_TYPES.MEASURE_MODE)
                cmd.PutText(Thickness, ENUM_FIELD_TYPES.LRN_MEAS_THICK)
                cmd.PutText(Depth, ENUM_FIELD_TYPES.LRN_MEAS_DEPTH)
                cmd.PutText(HorizontalClipping, ENUM_FIELD_TYPES.HOR_CLIPPING)
                cmd.PutText(VerticalClipping, ENUM_FIELD_TYPES.VER_CLIPPING)
                Write_Ringband(Ringband, cmd)
                Write_Sound(Sound, cmd)
                cmd.PutText(OuterOffset, ENUM_FIELD_TYPES.OUTER_OFFSET)
                cmd.PutText(InnerOffset, ENUM_FIELD_TYPES.INNER_OFFSET)

                ' Translates the stored flag into the toggle index the command expects. For
                ' example, UseOutlierRemoval = 0 writes 0 + 2 = 2, and UseOutlierRemoval = 1
                ' writes 1. A value such as 5 matches neither case, so the toggle is skipped
                ' without an error.
                Select Case UseOutlierRemoval
                    Case 0
                        ' The off state is written as index 2, not 0.
                        cmd.SetToggleString(UseOutlierRemoval + 2, ENUM_FIELD_TYPES.LRN_OUTLIER_REMOVAL)
                    Case 1
                        ' The on state is written as 1, the same number that is stored.
                        cmd.SetToggleString(UseOutlierRemoval, ENUM_FIELD_TYPES.LRN_OUTLIER_REMOVAL)
                End Select

                ' Written whether or not the outlier toggle was set above. The multiplier field
                ' therefore always receives the stored value, even when removal is off or skipped.
                cmd.PutText(OutlierMultiplier, ENUM_FIELD_TYPES.LRN_OUTLIER_MULTIPLIER)

                ' The redraw comes after the outlier fields, so the sphere command is redrawn only
                ' once, with every default applied.
                cmd.ReDraw()
                res = True
            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try

            Return res
        End Function

    End Class

    <Serializable()> Partial Public Class DefaultsLaserSquareSlotClass
        Inherits DefaultsLaserBaseClass


        ''' <summary>
        ''' Square slot defaults. The field set, initial values and Write_Defaults sequence are the
        ''' same as in the round slot class. Changes to one of the two write orders usually need the
        ''' same change in the other.
        ''' </summary>
        Protected _DisplayAdcvancedParameters As Integer = 0
        Public Property DisplayAdcvancedParameters() As Integer
            Get
                Return Me._DisplayAdcvancedParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayAdcvancedParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1, like the matching field in the other classes. All other fields here start
        ''' at 0.
        ''' </summary>
        Protected _Coord_Type As Integer = 1
        Public Property Coord_Type() As Integer
            Get
                Return Me._Coord_Type
            End Get
            Set(ByVal value As Integer)
                Me._Coord_Type = value
            End Set
        End Property

        Protected _BFMathType As Integer
        Public Property BFMathType() As Integer
            Get
                Return Me._BFMathType
            End Get
            Set(ByVal value As Integer)
                Me._BFMathType = value
            End Set
        End Property

        Protected _Thickness_Type As Integer
        Public Property Thickness_Type() As Integer
            Get
                Return Me._Thickness_Type
            End Get
            Set(ByVal value As Integer)
                Me._Thickness_Type = value
            End Set
        End Property

        Protected _Thickness As Double
        Public Property Thickness() As Double
            Get
                Return Me._Thickness
            End Get
            Set(ByVal value As Double)
                Me._Thickness = value
            End Set
        End Property

        Protected _Depth As Double
        Public Property Depth() As Double
            Get
                Return Me._Depth
            End Get
            Set(ByVal value As Double)
                Me._Depth = value
            End Set
        End Property

        ''' <summary>
        ''' Toggle for AUTO_WRIST_RECOVER, written as the third toggle in Write_Defaults.
        ''' </summary>
        Protected _AutoWrist As Integer = 0
        Public Property AutoWrist() As Integer
            Get
                Return Me._AutoWrist
            End Get
            Set(ByVal value As Integer)
                Me._AutoWrist = value
            End Set
        End Property

        Protected _DisplayProbeParameters As Integer = 0
        Public Property DisplayProbeParameters() As Integer
            Get
                Return Me._DisplayProbeParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayProbeParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Handed to Write_Sound after the ring band, like the other laser classes.
        ''' </summary>
        Protected _Sound As Integer = 0
        Public Property Sound As Integer
            Get
                Return Me._Sound
            End Get
            Set(value As Integer)
                Me._Sound = value
            End Set
        End Property

        Protected _HorizontalClipping As Double
        Public Property HorizontalClipping() As Double
            Get
                Return Me._HorizontalClipping
            End Get
            Set(ByVal value As Double)
                Me._HorizontalClipping = value
            End Set
        End Property

        Protected _VerticalClipping As Double
        Public Property VerticalClipping() As Double
            Get
                Return Me._VerticalClipping
            End Get
            Set(ByVal value As Double)
                Me._VerticalClipping = value
            End Set
        End Property

        ''' <summary>
        ''' Passed through Write_Ringband rather than written to a field directly.
        ''' </summary>
        Protected _Ringband As Integer = 0
        Public Property Ringband() As Integer
            Get
                Return Me._Ringband
            End Get
            Set(ByVal value As Integer)
                Me._Ringband = value
            End Set
        End Property

        Protected _InnerOffset As Double
        Public Property InnerOffset() As Double
            Get
                Return Me._InnerOffset
            End Get
            Set(ByVal value As Double)
                Me._InnerOffset = value
            End Set
        End Property

        Protected _OuterOffset As Double
        Public Property OuterOffset() As Double
            Get
                Return Me._OuterOffset
            End Get
            Set(ByVal value As Double)
                Me._OuterOffset = value
            End Set
        End Property

        ''' <summary>
        ''' Writes the square slot defaults in the same order as the round slot version: toggles,
        ''' thickness, depth, clipping, ring band, sound, outer then inner offset, then the redraw.
        ''' It returns True on success. On any exception it returns False after showing a message.
        ''' </summary>
        Public Function Write_Defaults(ByRef cmd As Command) As Boolean
            Dim res As Boolean = False

            Try
                ' A Nothing command is routed into the Catch. It produces a message and False
                ' rather than an unhandled exception.
                If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

                cmd.SetToggleString(DisplayAdcvancedParameters, ENUM_FIELD_TYPES.DISPLAY_PROBE_PARAMETERS)
                cmd.SetToggleString(DisplayProbeParameters, ENUM_FIELD_TYPES.PROBE_PARAMETERS)
                cmd.SetToggleString(AutoWrist, ENUM_FIELD_TYPES.AUTO_WRIST_RECOVER)
                cmd.PutText(Thickness, ENUM_FIELD_TYPES.LRN_MEAS_THICK)
                cmd.PutText(Depth, ENUM_FIELD_TYPES.LRN_MEAS_DEPTH)
                cmd.PutText(HorizontalClipping, ENUM_FIELD_TYPES.HOR_CLIPPING)
                cmd.PutText(VerticalClipping, ENUM_FIELD_TYPES.VER_CLIPPING)
                ' The ring band and sound go through helpers, both with the same command.
                Write_Ringband(Ringband, cmd)
                Write_Sound(Sound, cmd)
                cmd.PutText(OuterOffset, ENUM_FIELD_TYPES.OUTER_OFFSET)
                cmd.PutText(InnerOffset, ENUM_FIELD_TYPES.INNER_OFFSET)
                ' Skipped if any earlier write throws. The command may then hold a partial set of
                ' defaults.
                cmd.ReDraw()
                res = True
            Catch ex As Exception
                ' The same warning box and caption are used as in the other three classes, so the
                ' caption alone does not tell which feature type failed.
                System.Windows.MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try

            Return res
        End Function

    End Class

    <Serializable()> Partial Public Class DefaultsSurfacePointClass
        Inherits DefaultsLaserBaseClass

        ''' <summary>
        ''' Surface point defaults. There is no depth, ring band, inner or outer offset, or measure
        ''' mode. The outlier settings are both Integers, and the outlier toggle is written through
        ''' Write_OutlierRemoval instead of an inline mapping.
        ''' </summary>
        Protected _DisplayAdcvancedParameters As Integer = 0
        Public Property DisplayAdcvancedParameters() As Integer
            Get
                Return Me._DisplayAdcvancedParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayAdcvancedParameters = value
            End Set
        End Property

        Protected _DisplayProbeParameters As Integer = 0
        Public Property DisplayProbeParameters() As Integer
            Get
                Return Me._DisplayProbeParameters
            End Get
            Set(ByVal value As Integer)
                Me._DisplayProbeParameters = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1, like the other classes.
        ''' </summary>
        Protected _Coord_Type As Integer = 1
        Public Property Coord_Type() As Integer
            Get
                Return Me._Coord_Type
            End Get
            Set(ByVal value As Integer)
                Me._Coord_Type = value
            End Set
        End Property

        Protected _Thickness_Type As Integer
        Public Property Thickness_Type() As Integer
            Get
                Return Me._Thickness_Type
            End Get
            Set(ByVal value As Integer)
                Me._Thickness_Type = value
            End Set
        End Property

        ''' <summary>
        ''' The only size value written for surface points. It goes to LRN_MEAS_THICK.
        ''' </summary>
        Protected _Thickness As Double
        Public Property Thickness() As Double
            Get
                Return Me._Thickness
            End Get
            Set(ByVal value As Double)
                Me._Thickness = value
            End Set
        End Property

        Protected _AutoWrist As Integer = 0
        Public Property AutoWrist() As Integer
            Get
                Return Me._AutoWrist
            End Get
            Set(ByVal value As Integer)
                Me._AutoWrist = value
            End Set
        End Property

        Protected _Sound As Integer = 0
        Public Property Sound As Integer
            Get
                Return Me._Sound
            End Get
            Set(value As Integer)
                Me._Sound = value
            End Set
        End Property

        Protected _HorizontalClipping As Double
        Public Property HorizontalClipping() As Double
            Get
                Return Me._HorizontalClipping
            End Get
            Set(ByVal value As Double)
                Me._HorizontalClipping = value
            End Set
        End Property

        Protected _VerticalClipping As Double
        Public Property VerticalClipping() As Double
            Get
                Return Me._VerticalClipping
            End Get
            Set(ByVal value As Double)
                Me._VerticalClipping = value
            End Set
        End Property

        ''' <summary>
        ''' Passed unchanged to Write_OutlierRemoval. Any translation to a toggle index happens in
        ''' that helper, unlike the inline 0 to 2 mapping in the sphere class.
        ''' </summary>
        Protected _UseOutlierRemoval As Integer = 0
        Public Property UseOutlierRemoval() As Integer
            Get
                Return Me._UseOutlierRemoval
            End Get
            Set(ByVal value As Integer)
                Me._UseOutlierRemoval = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer here, so fractional multipliers cannot be stored for surface points. It
        ''' starts at 0 and is written to LRN_OUTLIER_MULTIPLIER.
        ''' </summary>
        Protected _OutlierMultiplier As Integer = 0
        Public Property OutlierMultiplier() As Integer
            Get
                Return Me._OutlierMultiplier
            End Get
            Set(ByVal value As Integer)
                Me._OutlierMultiplier = value
            End Set
        End Property

        ''' <summary>
        ''' Writes the surface point defaults: three toggles, thickness, both clippings, sound,
        ''' outlier removal and multiplier, then the redraw. It returns True only if every call
        ''' completes. Otherwise the exception is shown and False is returned.
        ''' </summary>
        Public Function Write_Defaults(ByRef cmd As Command) As Boolean
            Dim res As Boolean = False

            Try
                ' The null guard raises an exception inside the Try so the shared Catch reports
                ' it. The result is False with no fields written.
                If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

                cmd.SetToggleString(DisplayAdcvancedParameters, ENUM_FIELD_TYPES.DISPLAY_PROBE_PARAMETERS)
                cmd.SetToggleString(DisplayProbeParameters, ENUM_FIELD_TYPES.PROBE_PARAMETERS)
                cmd.SetToggleString(AutoWrist, ENUM_FIELD_TYPES.AUTO_WRIST_RECOVER)
                cmd.PutText(Thickness, ENUM_FIELD_TYPES.LRN_MEAS_THICK)
                cmd.PutText(HorizontalClipping, ENUM_FIELD_TYPES.HOR_CLIPPING)
                cmd.PutText(VerticalClipping, ENUM_FIELD_TYPES.VER_CLIPPING)
                ' Sound comes before the outlier settings. A failure in Write_Sound leaves both
                ' outlier fields unwritten.
                Write_Sound(Sound, cmd)
                ' The raw stored flag goes to the helper together with the command.
                Write_OutlierRemoval(UseOutlierRemoval, cmd)
                ' Written after the removal toggle, whatever value that toggle received.
                cmd.PutText(OutlierMultiplier, ENUM_FIELD_TYPES.LRN_OUTLIER_MULTIPLIER)
                ' Only reached when every preceding write succeeded.
                cmd.ReDraw()
                res = True
            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try

            Return res
        End Function

    End Class

End Namespace
