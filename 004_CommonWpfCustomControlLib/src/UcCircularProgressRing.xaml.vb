' Draws a segmented ring that spins while active and visible. Whenever a geometry or timing
' property changes, it recomputes the stroke dash pattern on the ring element and restarts the
' animation. Lengths are worked out on a fixed 100-unit diameter, then divided by RingThickness,
' because stroke dashes are measured in thickness units. The SpinStoryboard resource is cloned,
' retimed by RotationSpeed and retargeted so the dash offset scrolls one segment while the spin
' angle turns a full circle. The running clone lives in _currentStoryboard until Unloaded, a hide
' or IsActive = False stops it.
Imports System.Windows.Media.Imaging
Imports System.Windows.Controls.Primitives
Imports System.Windows.Shapes
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation

''' <summary>
''' Interaktionslogik für UcCircularProgressRing.xaml
''' </summary>
Partial Public Class UcCircularProgressRing
    Inherits UserControl
    ''' <summary>
    ''' Clone begun on this control, or Nothing when stopped; it is replaced on each restart so
    ''' Stop(Me) targets the storyboard that was actually begun.
    ''' </summary>
    Private _currentStoryboard As Storyboard

    ' Width/Height of the control
    Private Const BaseDiameter As Double = 100.0

    ''' <summary>
    ''' About 314.16; every dash length is a fraction of this, so segments only divide the ring
    ''' evenly when the ring's stroked length matches a 100-unit circle.
    ''' </summary>
    Private Shared ReadOnly BaseCircumference As Double = Math.PI * BaseDiameter

    Public Shared ReadOnly RingThicknessProperty As DependencyProperty = DependencyProperty.Register(
        "RingThickness",
        GetType(Double),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(6.0, AddressOf OnRenderAffectsChanged))

    Public Shared ReadOnly IsActiveProperty As DependencyProperty = DependencyProperty.Register(
        "IsActive",
        GetType(Boolean),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(True, AddressOf OnIsActiveChanged))

    Public Shared ReadOnly RotationSpeedProperty As DependencyProperty = DependencyProperty.Register(
        "RotationSpeed",
        GetType(Double),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(1.0, AddressOf OnRenderAffectsChanged))

    Public Shared ReadOnly SegmentCountProperty As DependencyProperty = DependencyProperty.Register(
        "SegmentCount",
        GetType(Integer),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(6, AddressOf OnRenderAffectsChanged))

    Public Shared ReadOnly SegmentFillRatioProperty As DependencyProperty = DependencyProperty.Register(
        "SegmentFillRatio",
        GetType(Double),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(0.4, AddressOf OnRenderAffectsChanged))

    Public Shared ReadOnly IsClockwiseProperty As DependencyProperty = DependencyProperty.Register(
        "IsClockwise",
        GetType(Boolean),
        GetType(UcCircularProgressRing),
        New PropertyMetadata(True, AddressOf OnRenderAffectsChanged))

    Public Sub New()
        InitializeComponent()
        ' Loaded and IsVisibleChanged re-evaluate the animation, and Unloaded stops it so no
        ' storyboard keeps running for a control taken out of the tree.
        AddHandler Loaded, AddressOf OnLoaded
        AddHandler Unloaded, AddressOf OnUnloaded
        AddHandler IsVisibleChanged, AddressOf OnIsVisibleChanged
    End Sub

    Public Property RingThickness() As Double
        Get
            Return GetValue(RingThicknessProperty)
        End Get
        Set(value As Double)
            SetValue(RingThicknessProperty, value)
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return GetValue(IsActiveProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsActiveProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsActiveChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        DirectCast(d, UcCircularProgressRing).UpdateAnimation()
    End Sub

    Public Property RotationSpeed() As Double
        Get
            Return GetValue(RotationSpeedProperty)
        End Get
        Set(value As Double)
            SetValue(RotationSpeedProperty, value)
        End Set
    End Property

    Public Property SegmentCount() As Integer
        Get
            Return GetValue(SegmentCountProperty)
        End Get
        Set(value As Integer)
            SetValue(SegmentCountProperty, value)
        End Set
    End Property

    Public Property SegmentFillRatio() As Double
        Get
            Return GetValue(SegmentFillRatioProperty)
        End Get
        Set(value As Double)
            SetValue(SegmentFillRatioProperty, value)
        End Set
    End Property

    Public Property IsClockwise() As Boolean
        Get
            Return GetValue(IsClockwiseProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsClockwiseProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Shared by thickness, speed, count, fill ratio and direction; each change rebuilds the
    ''' pattern and restarts the storyboard from zero, even when only timing changed.
    ''' </summary>
    Private Shared Sub OnRenderAffectsChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ring = DirectCast(d, UcCircularProgressRing)
        ring.UpdateDashPattern()
        ring.UpdateAnimation()
    End Sub

    Private Sub OnLoaded(sender As Object, e As RoutedEventArgs)
        UpdateDashPattern()
        UpdateAnimation()
    End Sub

    Private Sub OnUnloaded(sender As Object, e As RoutedEventArgs)
        StopAnimation()
    End Sub

    Private Sub OnIsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        UpdateAnimation()
    End Sub

    ' Calculates the dash pattern required to create the proper number
    ' of segments for the ring
    Private Sub UpdateDashPattern()
        ' Guards against callbacks arriving before the named ring element exists.
        If Me.ring Is Nothing Then Return

        ' Zero or negative counts become one segment, which keeps the division below finite.
        Dim segments = Math.Max(1, Me.SegmentCount)

        Dim fillRatio = Me.SegmentFillRatio
        If Double.IsNaN(fillRatio) OrElse Double.IsInfinity(fillRatio) Then
            fillRatio = 0.4
        End If

        ' Clamped so neither dash nor gap vanishes: 1.2 becomes 0.95, and 0 becomes 0.05.
        fillRatio = Math.Max(0.05, Math.Min(0.95, fillRatio))

        Dim segmentSize = BaseCircumference / segments
        Dim strokeSize = segmentSize * fillRatio
        Dim gapSize = segmentSize - strokeSize

        ' The stroke measures dash lengths in multiples of its thickness.
        Dim unit = GetDashUnit()
        ' With the defaults (6 segments, 0.4, thickness 6), each segment is 52.36, the stroke is
        ' 20.94 and the gap 31.42, giving the array {3.49, 5.24}.
        Dim dashPattern = New DoubleCollection() From {strokeSize / unit, gapSize / unit}
        Me.ring.StrokeDashArray = dashPattern
    End Sub

    ''' <summary>
    ''' Zero, negative or non-finite thickness falls back to 1 so the divisions by this unit stay
    ''' finite.
    ''' </summary>
    Private Function GetDashUnit() As Double
        Dim thickness = Me.RingThickness
        If Double.IsNaN(thickness) OrElse Double.IsInfinity(thickness) OrElse thickness <= 0 Then
            Return 1.0
        End If
        Return thickness
    End Function

    ' Start or stop the animation based upon visibility/active state
    Friend Sub UpdateAnimation()
        ' Both conditions must hold; an inactive or hidden ring gives up its storyboard rather
        ' than animating off screen.
        If Me.IsActive AndAlso Me.IsVisible Then
            StartOrUpdateStoryboard()
        Else
            StopAnimation()
        End If
    End Sub

    ' Creates a new animation Storyboard and assigns it to the ring effect and rotation transform
    Private Sub StartOrUpdateStoryboard()
        ' Looked up in this control's own resources; without it nothing is started.
        Dim originalStoryboard = TryCast(Me.Resources("SpinStoryboard"), Storyboard)
        If originalStoryboard Is Nothing Then
            ' spinner template not found.  perhaps it is referenced with another name?
            Return
        End If

        ' The previous clone is stopped first so two storyboards never drive the same properties
        ' at once.
        If _currentStoryboard IsNot Nothing Then
            _currentStoryboard.Stop(Me)
            _currentStoryboard = Nothing
        End If

        ' Editing a copy leaves the resource untouched, so each restart scales the template's
        ' original durations instead of already-scaled ones.
        Dim clonedStoryboard = originalStoryboard.Clone()

        Dim speed = Me.RotationSpeed
        If Double.IsNaN(speed) OrElse Double.IsInfinity(speed) OrElse speed <= 0 Then
            speed = 1
        End If

        ' Same sanitising as UpdateDashPattern, so the offset animation moves by exactly one
        ' segment of the pattern currently applied.
        Dim segments = Math.Max(1, Me.SegmentCount)
        Dim fillRatio = Me.SegmentFillRatio
        If Double.IsNaN(fillRatio) OrElse Double.IsInfinity(fillRatio) Then
            fillRatio = 0.4
        End If
        fillRatio = Math.Max(0.05, Math.Min(0.95, fillRatio))

        Dim segmentSize As Double = BaseCircumference / segments
        Dim strokeSize As Double = segmentSize * fillRatio
        Dim gapSize As Double = segmentSize - strokeSize
        Dim totalSize As Double = strokeSize + gapSize
        ' Sign applied to both end values below; counter-clockwise runs them toward negative
        ' numbers.
        Dim direction As Double = If(Me.IsClockwise, 1.0, -1.0)
        Dim durationSeconds As Double

        ' Only DoubleAnimation children are adjusted; any other timeline in the storyboard runs
        ' unchanged.
        For Each animation As DoubleAnimation In clonedStoryboard.Children.OfType(Of DoubleAnimation)()
            ' A 1 s template duration at RotationSpeed 2 becomes 0.5 s; at speed 100 it would be
            ' 0.01 s and is raised to the 0.02 s floor.
            If animation.Duration.HasTimeSpan Then
                ' cached templates appear to have shared Duration instances.  Creating a new 
                ' duration at least gives us a chance to animate it...
                durationSeconds = animation.Duration.TimeSpan.TotalSeconds / speed

                ' animations less than this can sometimes cause perf. spikes
                If durationSeconds < 0.02 Then
                    durationSeconds = 0.02
                End If

                animation.Duration = TimeSpan.FromSeconds(durationSeconds)
            End If


            Dim targetPath As PropertyPath = Storyboard.GetTargetProperty(animation)
            Dim targetName As String = Storyboard.GetTargetName(animation)

            ' Shifting the dash offset by one whole segment (stroke plus gap, in thickness units)
            ' makes the pattern loop without a jump; with the defaults that is 52.36 / 6 ≈ 8.73.
            If targetName = "ring" _
                    AndAlso targetPath IsNot Nothing _
                    AndAlso Not String.IsNullOrEmpty(targetPath.Path) _
                    AndAlso targetPath.Path.Contains("StrokeDashOffset") Then

                animation.From = 0
                animation.To = totalSize / GetDashUnit() * direction
            End If

            ' The spin element's Angle runs from 0 through a full turn, 360 or -360 degrees.
            If targetName = "spin" _
                    AndAlso targetPath IsNot Nothing _
                    AndAlso Not String.IsNullOrEmpty(targetPath.Path) _
                    AndAlso targetPath.Path.Contains("Angle") Then

                animation.From = 0
                animation.To = 360 * direction
            End If
        Next

        _currentStoryboard = clonedStoryboard
        ' Begun as controllable so the later Stop(Me) calls can halt it.
        _currentStoryboard.Begin(Me, True)
    End Sub

    ' Stops the animation and cancels any in-progress child animations
    Private Sub StopAnimation()
        ' With no clone tracked, the resource storyboard itself is stopped in case it was begun on
        ' this control.
        If _currentStoryboard IsNot Nothing Then
            _currentStoryboard.Stop(Me)
            _currentStoryboard = Nothing
        Else
            Dim originalStoryboard = TryCast(Me.Resources("SpinStoryboard"), Storyboard)
            If originalStoryboard IsNot Nothing Then
                originalStoryboard.Stop(Me)
            End If
        End If
    End Sub
End Class
