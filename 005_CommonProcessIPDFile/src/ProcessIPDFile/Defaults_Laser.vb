' Holds laser default settings for several auto-feature kinds and copies them onto a
' PCDLRN.Command. Each Write_Defaults checks that the command exists, sets the display and wrist
' toggles, writes numeric fields with PutText, hands the Ringband and Sound flags to the
' base-class mapping helpers, and calls ReDraw once at the end. The cylinder class also sets an
' outlier toggle inline. Every write method reports failure through a message box and a False
' return rather than by throwing. The feature class carries the same settings as the circle class
' but has no write method and does not inherit the helpers.
Imports System.Windows


Namespace ProcessIPDFile
<Serializable>
Public Class DefaultsLaserBaseClass
#Region "Functions"
    Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            Throw New NotImplementedException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DefaultsLaserBaseClass - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Information)
        End Try
        Return Success
    End Function

    Private Function Write_Rinband(ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            Throw New NotImplementedException
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Rinband()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' Maps the stored 0/1 flag to the toggle index sent to the command: 0 is sent as 2 and 1 is
    ''' sent as 1. Any other value sends nothing, yet the method still returns True.
    ''' </summary>
    Function Write_OutlierRemoval(ByVal OutlierRemovalValue As Integer, ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            Select Case OutlierRemovalValue
                Case 0
                    cmd.SetToggleString(OutlierRemovalValue + 2, PCDLRN.ENUM_FIELD_TYPES.tziFtmisOutlierCA, 0)
                Case 1
                    cmd.SetToggleString(OutlierRemovalValue, PCDLRN.ENUM_FIELD_TYPES.tziFtmisOutlierCA, 0)
            End Select
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DefaultsLaserBaseClass - Write_OutlierRemoval()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' The Sound flag and the toggle index are different numbers: 0 becomes index 2 and 1 becomes
    ''' index 0. For example, the default Sound of 0 writes 2. Values outside 0 and 1 write nothing
    ''' but still return True.
    ''' </summary>
    Function Write_Sound(ByVal SoundValue As Integer, ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            Select Case SoundValue
                Case 0
                    cmd.SetToggleString(SoundValue + 2, PCDLRN.ENUM_FIELD_TYPES.tziFtmSound, 0)
                Case 1
                    cmd.SetToggleString(SoundValue - 1, PCDLRN.ENUM_FIELD_TYPES.tziFtmSound, 0)
            End Select
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DefaultsLaserBaseClass - Write_Sound()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

    ''' <summary>
    ''' Applies the same mapping as Write_Sound to the ring band toggle: 0 is sent as 2 and 1 as 0.
    ''' Other values are skipped and still count as success.
    ''' </summary>
    Function Write_Ringband(ByVal RingbandValue As Integer, ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            Select Case RingbandValue
                Case 0
                    cmd.SetToggleString(RingbandValue + 2, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsRibbandAll, 0)
                Case 1
                    cmd.SetToggleString(RingbandValue - 1, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsRibbandAll, 0)
            End Select
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DefaultsLaserBaseClass - Write_Ringband()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function
#End Region
End Class

''' <summary>
''' Circle laser defaults. The class inherits the toggle-mapping helpers from the base class and
''' pushes its own values through Write_Defaults.
''' </summary>
<Serializable>
Public Class DefaultsLaserCircleClass : Inherits DefaultsLaserBaseClass
#Region "Properties"
    ''' <summary>
    ''' The Integer toggles here hold the raw value passed straight to SetToggleString, unlike Sound
    ''' and Ringband, which go through the base mapping.
    ''' </summary>
    Public Property DisplayAdcvancedParameters() As Integer = 0


    Public Property Coord_Type() As Integer = 1


    Public Property BFMathType() As Integer


    Public Property ThicknessType() As Integer


    Public Property Thickness() As Double


    Public Property Depth() As Double


    Public Property AutoWrist() As Integer = 0

    Public Property DisplayProbeParameters() As Integer = 0

    ''' <summary>
    ''' Stored as 0 or 1 and translated by Write_Sound before it reaches the command. Other values
    ''' leave the command's sound toggle unchanged.
    ''' </summary>
    Public Property Sound() As Integer = 0

    Public Property HorizontalClipping() As Double

    Public Property VerticalClipping() As Double

    ''' <summary>
    ''' Translated by Write_Ringband in the same way as Sound.
    ''' </summary>
    Public Property Ringband() As Integer = 0

    Public Property InnerOffset() As Double

    Public Property OuterOffset() As Double

#End Region

#Region "Functions"
    ''' <summary>
    ''' Declared without Overrides, so it hides the base Write_Defaults. A caller holding a
    ''' DefaultsLaserBaseClass reference reaches the base version instead of this one.
    ''' </summary>
    Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            ' A missing command is turned into an exception, so the shared handler below shows the
            ' message and the method returns False.
            If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

            cmd.SetToggleString(Me.DisplayAdcvancedParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayAdvancedParameter, 0)


            cmd.SetToggleString(Me.DisplayProbeParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayProbeParameters, 0)


            cmd.SetToggleString(Me.AutoWrist, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsAutoWrist, 0)


            cmd.PutText(Me.Thickness, PCDLRN.ENUM_FIELD_TYPES.tziFtmThickness, 0)
            cmd.PutText(Me.Depth, PCDLRN.ENUM_FIELD_TYPES.tziFtmDepth, 0)


            cmd.PutText(Me.HorizontalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmHorClipping, 0)
            cmd.PutText(Me.VerticalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmVerticalClipping, 0)


            ' The helper results are ignored, and the helpers catch their own errors. A failed
            ' ring band or sound write shows its own message box but does not stop the offsets and
            ' ReDraw that follow.
            Write_Ringband(Ringband, cmd)
            Write_Sound(Sound, cmd)

            cmd.PutText(Me.OuterOffset, PCDLRN.ENUM_FIELD_TYPES.tziFtmOuterOffset, 0)
            cmd.PutText(Me.InnerOffset, PCDLRN.ENUM_FIELD_TYPES.tziFtmInnerOffset, 0)

            ' ReDraw runs only after every field is written. An exception in any earlier call
            ' skips it along with the remaining writes.
            cmd.ReDraw()
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

#End Region
End Class


''' <summary>
''' Stores the same settings as the circle class but neither inherits the base helpers nor writes
''' anything to a command.
''' </summary>
<Serializable>
Public Class DefaultsLaserFeatureClass
#Region "Properties"
    Public Property DisplayAdcvancedParameters() As Integer = 0

    Public Property Coord_Type() As Integer = 1


    Public Property BFMathType() As Integer


    Public Property Thickness_Type() As Integer


    Public Property Thickness() As Double


    Public Property Depth() As Double


    Public Property AutoWrist() As Integer = 0

    Public Property DisplayProbeParameters() As Integer = 0

    Public Property Sound() As Integer = 0

    Public Property HorizontalClipping() As Double

    Public Property VerticalClipping() As Double

    Public Property Ringband() As Integer = 0

    Public Property InnerOffset() As Double

    Public Property OuterOffset() As Double

#End Region
End Class

''' <summary>
''' Cylinder defaults: the circle settings plus MeasureMode and the outlier-removal settings.
''' </summary>
<Serializable>
Public Class DefaultsLaserCylinderClass : Inherits DefaultsLaserBaseClass
#Region "Properties"
    Public Property DisplayAdcvancedParameters() As Integer = 0


    Public Property Coord_Type() As Integer = 1


    Public Property BFMathType() As Integer


    Public Property ThicknessType() As Integer


    Public Property Thickness() As Double


    Public Property Depth() As Double

    Public Property MeasureMode() As Integer

    Public Property AutoWrist() As Integer = 0

    Public Property DisplayProbeParameters() As Integer = 0

    Public Property Sound() As Integer = 0

    Public Property HorizontalClipping() As Double

    Public Property VerticalClipping() As Double

    Public Property Ringband() As Integer = 0

    Public Property InnerOffset() As Double

    Public Property OuterOffset() As Double


    ''' <summary>
    ''' Holds 0 or 1. Write_Defaults maps 0 to toggle index 2 and 1 to index 1, the same mapping
    ''' Write_OutlierRemoval uses.
    ''' </summary>
    Public Property UseOutlierRemoval() As Integer = 0


    Public Property OutlierMultiplier() As Double

#End Region

#Region "Functions"
    Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

            cmd.SetToggleString(Me.DisplayAdcvancedParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayAdvancedParameter, 0)

            cmd.SetToggleString(Me.DisplayProbeParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayProbeParameters, 0)

            cmd.SetToggleString(Me.AutoWrist, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsAutoWrist, 0)
            ' The cylinder-mid toggle is always set to 1 here, whatever the properties of this
            ' object hold.
            cmd.SetToggleString(1, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsCylinderMid, 0)


            cmd.PutText(Me.Thickness, PCDLRN.ENUM_FIELD_TYPES.tziFtmThickness, 0)
            cmd.PutText(Me.Depth, PCDLRN.ENUM_FIELD_TYPES.tziFtmDepth, 0)


            cmd.PutText(Me.HorizontalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmHorClipping, 0)
            cmd.PutText(Me.VerticalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmVerticalClipping, 0)

            Write_Ringband(Ringband, cmd)
            Write_Sound(Sound, cmd)

            cmd.PutText(Me.OuterOffset, PCDLRN.ENUM_FIELD_TYPES.tziFtmOuterOffset, 0)
            cmd.PutText(Me.InnerOffset, PCDLRN.ENUM_FIELD_TYPES.tziFtmInnerOffset, 0)


            ' Repeats the Write_OutlierRemoval mapping inline. Unlike that helper, an exception
            ' here abandons the multiplier write and ReDraw. Values other than 0 and 1 leave the
            ' toggle untouched.
            Select Case UseOutlierRemoval
                Case 0
                    cmd.SetToggleString(UseOutlierRemoval + 2, PCDLRN.ENUM_FIELD_TYPES.tziFtmisOutlierCA, 0)
                Case 1
                    cmd.SetToggleString(UseOutlierRemoval, PCDLRN.ENUM_FIELD_TYPES.tziFtmisOutlierCA, 0)
            End Select

            ' The multiplier is written whether or not outlier removal is switched on.
            cmd.PutText(Me.OutlierMultiplier, PCDLRN.ENUM_FIELD_TYPES.tziFtmnOuterMultiplier, 0)

            cmd.ReDraw()
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

#End Region
End Class

''' <summary>
''' Edge-point defaults: this class adds Indent and Spacer and has no ring band, offset or outlier
''' settings.
''' </summary>
<Serializable>
Public Class DefaultsLaserEdgePointClass : Inherits DefaultsLaserBaseClass
#Region "Properties"
    Public Property DisplayAdcvancedParameters() As Integer = 0


    Public Property Coord_Type() As Integer = 1


    Public Property Thickness_Type() As Integer


    Public Property Thickness() As Double


    Public Property Depth() As Double

    Public Property Indent() As Double

    Public Property Spacer() As Double

    Public Property AutoWrist() As Integer = 0

    Public Property DisplayProbeParameters() As Integer = 0

    Public Property Sound() As Integer = 0

    Public Property HorizontalClipping() As Double

    Public Property VerticalClipping() As Double


#End Region
#Region "Functions"
    Function Write_Defaults(ByRef cmd As PCDLRN.Command) As Boolean
        Dim Success As Boolean = False
        Try
            If cmd Is Nothing Then Throw New Exception("Write_Defaults - Cmd is Nothing")

            cmd.SetToggleString(Me.DisplayAdcvancedParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayAdvancedParameter, 0)
            cmd.SetToggleString(Me.DisplayProbeParameters, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsDisplayProbeParameters, 0)


            cmd.SetToggleString(Me.AutoWrist, PCDLRN.ENUM_FIELD_TYPES.tziFtmIsAutoWrist, 0)


            cmd.PutText(Me.Thickness, PCDLRN.ENUM_FIELD_TYPES.tziFtmThickness, 0)
            cmd.PutText(Me.Depth, PCDLRN.ENUM_FIELD_TYPES.tziFtmDepth, 0)

            ' Indent and Spacer are written only by this class. No other Write_Defaults in the
            ' namespace sends these fields.
            cmd.PutText(Me.Indent, PCDLRN.ENUM_FIELD_TYPES.tziFtmIndent, 0)
            cmd.PutText(Me.Spacer, PCDLRN.ENUM_FIELD_TYPES.tziFtmSpacer, 0)

            cmd.PutText(Me.HorizontalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmHorClipping, 0)
            cmd.PutText(Me.VerticalClipping, PCDLRN.ENUM_FIELD_TYPES.tziFtmVerticalClipping, 0)


            ' Only the sound toggle goes through a base helper here. Edge points have no ring band
            ' write.
            Write_Sound(Sound, cmd)


            cmd.ReDraw()
            Success = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PCDAutoSurfacePoint - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Success
    End Function

#End Region
End Class
End Namespace
