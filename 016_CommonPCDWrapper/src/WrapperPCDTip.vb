' Wraps one PCDLRN tip for display and editing. The constructor reads the tip's values once into
' the w-prefixed properties, which carry DisplayName or Browsable attributes and raise
' PropertyChanged, while the ITip members read and write the wrapped Tip directly. UpdateDate,
' UpdateTime, CalcShankTip and ResetTip write both the w-prefixed value and the wrapped tip, then
' set IsChangeOn* flags that also mirror into IsChangeOnAnyProperty. CalcShankTip derives this
' tip's measured diameter and either its wrist offset or its measured position from a calibrated
' tip. Tip must be set, through the second constructor, before any ITip member or update method is
' used.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows

Public Class WrapperPCDTip
    Implements PCDLRN.ITip, ICloneable, INotifyPropertyChanged
    ''' <summary>
    ''' Leaves Tip as Nothing, so every ITip member and every method that reads Tip fails until Tip
    ''' is assigned.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' Reads each value once, so the w-prefixed properties are a snapshot: later changes to the
    ''' wrapped tip are not seen until a method here rewrites them. If a read throws, the message
    ''' box is shown and every property after that read keeps its initial value.
    ''' </summary>
    Sub New(ByRef _Tip As PCDLRN.Tip, Optional ByVal _IsUpdateTipsImmediately As Boolean = False)
        Try
            Tip = _Tip
            IsUpdateTipsImmediately = _IsUpdateTipsImmediately
            wID = Tip.ID
            wTipNum = Tip.TipNum
            ' The read-only properties have no setter, so their values go straight into the
            ' generated backing fields.
            _wTipType = Tip.TipType
            _wA = Tip.a
            _wB = Tip.b
            _wC = Tip.C
            wdiam = Tip.diam
            wDate = Tip.Date
            wTime = Tip.Time

            ' The PointData values are wrapped in Point and Vector for display.
            wIJK = New Vector(Tip.IJK)
            wXYZ = New Point(Tip.XYZ)
            wMeasXYZ = New Point(Tip.MeasXYZ)
            wWristOffset = New Point(Tip.WristOffset)
            wWristTipIJK = New Vector(Tip.WristTipIJK)
            wMeasDiam = Tip.MeasDiam
            _wStandardDeviation = Tip.StandardDeviation
            _wPrbRdv = Tip.PrbRdv
            _wThickness = Tip.Thickness
            _wMeasThickness = Tip.MeasThickness
            wSelected = Tip.Selected
            wNickname = Tip.Nickname
            wDMISLabel = Tip.DMISLabel
            ' Rotation, MeasDiamFast and MeasXYZFast each have their own Try, so a failure reading
            ' one leaves that property at its initial value (NaN for the two Doubles) and the
            ' constructor still finishes.
            Try
                wRotation = Tip.Rotation
            Catch ex As Exception
            End Try
            Try
                wMeasDiamFast = Tip.MeasDiamFast
            Catch e As Exception
            End Try
            Try
                wMeasXYZFast = New Point(Tip.MeasXYZFast)
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' The object is still created after this message, with only the fields read before the
            ' failure filled in.
            MessageBox.Show(ex.Message, "WrapperPCDTip", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
#Region "Properties"
    <Browsable(False)> Public Property IsUpdateTipsImmediately As Boolean
    <Browsable(False)> Public Property Tip As PCDLRN.ITip
    <Browsable(False)> Public Property Tips As PCDLRN.ITips
    <DisplayName("Tip ID")> Public Property wID As String
    <DisplayName("#")> Public Property wTipNum As Integer
    ''' <summary>
    ''' Set only in the constructor through the backing field, so these values keep whatever the
    ''' wrapped tip held at that time.
    ''' </summary>
    <DisplayName("Type")> Public ReadOnly Property wTipType As PCDLRN.ENUM_TIPTYPES
    <DisplayName("A")> Public ReadOnly Property wA As Double
    <DisplayName("B")> Public ReadOnly Property wB As Double
    <DisplayName("C")> Public ReadOnly Property wC As Double
    Private _wdiam As Double
    <DisplayName("Diam")> Public Property wdiam As Double
        Get
            Return _wdiam
        End Get
        Set(value As Double)
            _wdiam = value
            OnPropertyChanged("wdiam")
        End Set
    End Property
    Private _wDate As String
    <DisplayName("Date")> Public Property wDate As String
        Get
            Return _wDate
        End Get
        Set(value As String)
            _wDate = value
            OnPropertyChanged("wDate")
        End Set
    End Property
    Private _wTime As String
    <DisplayName("Time")> Public Property wTime As String
        Get
            Return _wTime
        End Get
        Set(value As String)
            _wTime = value
            OnPropertyChanged("wTime")
        End Set
    End Property
    Private _IsCalibrated As Boolean = False
    ''' <summary>
    ''' Computed on every read from wDate and wTime: inside a Get, assigning to the property name
    ''' sets the return value, so _IsCalibrated is never consulted. UpdateStatus raises its change
    ''' event so bound views read it again after the date or time changes.
    ''' </summary>
    <DisplayName("")> Public Property IsCalibrated As Boolean
        Get
            ' Changes the calling thread's culture for good, so parsing uses US order: "03/04/21"
            ' parses as March 4, 2021.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim sUnknown As String = "Unknown"
            ' The comparison is case sensitive, so only the exact text "Unknown" from ResetTip
            ' takes this branch; other unparsable text, an empty string or Nothing falls through
            ' to TryParse and also gives False.
            If (String.Equals(wDate, sUnknown) OrElse String.Equals(wTime, sUnknown)) Then
                IsCalibrated = False
            Else
                ' Both parses write into the same variable; only the two success flags decide the
                ' result, so "14:30:00" counts as a valid time whatever date it gets.
                Dim Zeiten As DateTime
                Dim bParseDate As Boolean = DateTime.TryParse(wDate, Zeiten)
                Dim bParseTime As Boolean = DateTime.TryParse(wTime, Zeiten)
                If (bParseDate AndAlso bParseTime) = True Then
                    IsCalibrated = True
                Else
                    IsCalibrated = False
                End If
            End If
        End Get
        Set(value As Boolean)
            _IsCalibrated = value
            OnPropertyChanged("IsCalibrated")
        End Set
    End Property
    Private _wXYZ As Point
    <DisplayName("Nom XYZ")> Public Property wXYZ As Point
        Get
            Return _wXYZ
        End Get
        Set(value As Point)
            _wXYZ = value
            OnPropertyChanged("wXYZ")
        End Set
    End Property
    Private _wMeasXYZ As Point
    <DisplayName("Meas XYZ")> Public Property wMeasXYZ As Point
        Get
            Return _wMeasXYZ
        End Get
        Set(value As Point)
            _wMeasXYZ = value
            OnPropertyChanged("wMeasXYZ")
        End Set
    End Property
    Private _wIJK As Vector
    <DisplayName("IJK")> Public Property wIJK As Vector
        Get
            Return _wIJK
        End Get
        Set(value As Vector)
            _wIJK = value
            OnPropertyChanged("wIJK")
        End Set
    End Property
    Private _wWristOffset As Point
    <DisplayName("Wrist Offset")> Public Property wWristOffset As Point
        Get
            Return _wWristOffset
        End Get
        Set(value As Point)
            _wWristOffset = value
            OnPropertyChanged("wWristOffset")
        End Set
    End Property
    ''' <summary>
    ''' A plain auto property with no change notification.
    ''' </summary>
    <DisplayName("Wrist IJK")> Public Property wWristTipIJK As Vector
    Private _wMeasXYZFast As Point
    <DisplayName("Meas XYZFast")> Public Property wMeasXYZFast As Point
        Get
            Return _wMeasXYZFast
        End Get
        Set(value As Point)
            _wMeasXYZFast = value
            OnPropertyChanged("wMeasXYZFast")
        End Set
    End Property
    ''' <summary>
    ''' NaN is the value left when the constructor could not read the tip.
    ''' </summary>
    <DisplayName("Meas Diam")> Public Property wMeasDiam As Double = Double.NaN
    <DisplayName("StandardDeviation")> Public ReadOnly Property wStandardDeviation As Double = Double.NaN
    <DisplayName("RadialDeviation")> Public ReadOnly Property wPrbRdv As Double = Double.NaN
    <DisplayName("Thickness")> Public ReadOnly Property wThickness As Double = Double.NaN
    <DisplayName("Meas Thickness")> Public ReadOnly Property wMeasThickness As Double = Double.NaN
    <DisplayName("Selected")> Public Property wSelected As Boolean
    <DisplayName("Nickname")> Public Property wNickname As String
    <DisplayName("DMISLabel")> Public Property wDMISLabel As String
    <DisplayName("Rotation")> Public Property wRotation As Double = Double.NaN
    <DisplayName("MeasDiamFast")> Public Property wMeasDiamFast As Double = Double.NaN
    Private _IsSelected As Boolean
    <Browsable(False)> Public Property IsSelected As Boolean
        Get
            Return _IsSelected
        End Get
        Set(value As Boolean)
            _IsSelected = value
            OnPropertyChanged("IsSelected")
        End Set
    End Property
    ''' <summary>
    ''' Holds the last value written to any of the five specific flags, not a combination of them:
    ''' after ResetIsChangeStatus it is RESET, and after CalcShankTip it is CALC.
    ''' </summary>
    Private _IsChangeOnAnyProperty As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnAnyProperty As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnAnyProperty
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnAnyProperty")
        End Set
    End Property
    Private _IsChangeOnDate As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnDate As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnDate
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnDate = value
            ' Each specific flag setter copies its value here, so listeners to
            ' IsChangeOnAnyProperty learn of any single flag change.
            IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnDate")
        End Set
    End Property
    Private _IsChangeOnTime As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnTime As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnTime
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnTime = value
            IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnTime")
        End Set
    End Property
    Private _IsChangeOnWristOffset As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnWristOffset As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnWristOffset
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnWristOffset = value
            IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnWristOffset")
        End Set
    End Property
    Private _IsChangeOnMeasXYZFast As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnMeasXYZFast As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnMeasXYZFast
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnMeasXYZFast = value
            IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnMeasXYZFast")
        End Set
    End Property
    Private _IsChangeOnMeasXYZ As ENUM_TIPCHANGE = ENUM_TIPCHANGE.NONE
    <Browsable(False)> Public Property IsChangeOnMeasXYZ As ENUM_TIPCHANGE
        Get
            Return _IsChangeOnMeasXYZ
        End Get
        Set(value As ENUM_TIPCHANGE)
            _IsChangeOnMeasXYZ = value
            IsChangeOnAnyProperty = value
            OnPropertyChanged("IsChangeOnMeasXYZ")
        End Set
    End Property
#End Region

#Region "METHODES"
    ''' <summary>
    ''' Writes the w-prefixed value before the wrapped tip, so if Tip.Time throws, wTime has already
    ''' changed while the flag stays as it was.
    ''' </summary>
    Public Sub UpdateTime(sZeit As String)
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(UpdateTime))
        Try
            wTime = sZeit
            Tip.Time = sZeit
            IsChangeOnTime = ENUM_TIPCHANGE.EDIT
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Same order as UpdateTime: wDate first, then the wrapped tip, then the EDIT flag.
    ''' </summary>
    Public Sub UpdateDate(sDate As String)
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(UpdateDate))
        Try
            wDate = sDate
            Tip.Date = sDate
            IsChangeOnDate = ENUM_TIPCHANGE.EDIT
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False only if a PropertyChanged handler throws; the five names raised are the values
    ''' that CalcShankTip and ResetTip rewrite.
    ''' </summary>
    Public Function UpdateStatus() As Boolean
        Dim bRC As Boolean = False
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(UpdateStatus))
        Try
            bRC = True
            OnPropertyChanged("wDate")
            OnPropertyChanged("wTime")
            OnPropertyChanged("IsCalibrated")
            OnPropertyChanged("wMeasXYZ")
            OnPropertyChanged("wMeasXYZFast")
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bRC
    End Function
    ''' <summary>
    ''' Sets all five flags to RESET in turn, so IsChangeOnAnyProperty also ends as RESET.
    ''' </summary>
    Public Function ResetIsChangeStatus() As Boolean
        Dim bRC As Boolean = False
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(ResetIsChangeStatus))
        Try
            IsChangeOnDate = ENUM_TIPCHANGE.RESET
            IsChangeOnTime = ENUM_TIPCHANGE.RESET
            IsChangeOnWristOffset = ENUM_TIPCHANGE.RESET
            IsChangeOnMeasXYZ = ENUM_TIPCHANGE.RESET
            IsChangeOnMeasXYZFast = ENUM_TIPCHANGE.RESET
            bRC = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bRC
    End Function
    ''' <summary>
    ''' Returns False only when both date and time strings match exactly; the same moment written
    ''' another way still counts as different. If CalibratedTip is Nothing, the exception is caught
    ''' and True is returned.
    ''' </summary>
    Public Function IsUpdateNeccessary(ByVal CalibratedTip As WrapperPCDTip) As Boolean
        Dim BRC As Boolean = True
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(IsUpdateNeccessary))
        Try
            If String.Equals(wDate, CalibratedTip.wDate) AndAlso String.Equals(wTime, CalibratedTip.wTime) = True Then
                BRC = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return BRC
    End Function
    ''' <summary>
    ''' The outer With is hidden by the inner With Me, so every leading dot below refers to this tip
    ''' and the calibrated tip is always named in full.
    ''' </summary>
    Public Function CalcShankTip(ByVal CalibratedTip As WrapperPCDTip, ByVal UseWristMapIfAvailable As Boolean) As Boolean
        Dim BRC As Boolean = False
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(CalcShankTip))
        Try
            With CalibratedTip
                With Me
                    ' Same test as IsUpdateNeccessary: a tip already carrying the calibrated tip's
                    ' date and time is left unchanged and False is returned.
                    If (String.Equals(.wDate, CalibratedTip.wDate) AndAlso String.Equals(.wTime, CalibratedTip.wTime)) Then
                        Return False
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    Dim dfi As New System.Globalization.DateTimeFormatInfo()
                    Dim dt As DateTime = System.DateTime.Now
                    dfi.ShortDatePattern = "MM/dd/yy"
                    dfi.ShortTimePattern = "HH:mm:ss"
                    Dim sDate As String = dt.ToString("d", dfi)
                    Dim sTime As String = dt.ToString("t", dfi)
                    Dim dX As Double
                    ' Straight-line distance between the two nominal tip centres, e.g. (0,0,-100)
                    ' and (0,0,-150) give dX = 50.
                    dX = System.Math.Sqrt(System.Math.Pow(CalibratedTip.XYZ.X - .XYZ.X, 2) + System.Math.Pow(CalibratedTip.XYZ.Y - .XYZ.Y, 2) + System.Math.Pow(CalibratedTip.XYZ.Z - .XYZ.Z, 2))
                    ' Applies the calibrated tip's diameter loss to this tip's nominal diameter:
                    ' calibrated 4.0 nominal and 3.98 measured give a loss of 0.02, so a 2.0 tip
                    ' gets 1.98. The result is written to the wrapped tip first and then read back
                    ' into wMeasDiam.
                    .MeasDiam = .diam - (CalibratedTip.wdiam - CalibratedTip.wMeasDiam)
                    .wMeasDiam = .MeasDiam
                    ' Only one of the two branches runs: either the wrist offset or the measured
                    ' positions are recalculated, never both.
                    If (UseWristMapIfAvailable = True) Then
                        ' CreateObject builds the PointData COM object by its ProgID, so the
                        ' library must be registered on the machine.
                        Dim mv As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
                        ' Moves the calibrated wrist offset dX along the calibrated wrist
                        ' direction: offset (0,0,10), direction (0,0,-1) and dX 50 give (0,0,-40).
                        mv.X = CalibratedTip.WristOffset.X + dX * CalibratedTip.WristTipIJK.I
                        mv.Y = CalibratedTip.WristOffset.Y + dX * CalibratedTip.WristTipIJK.J
                        mv.Z = CalibratedTip.WristOffset.Z + dX * CalibratedTip.WristTipIJK.K
                        .WristOffset = mv
                        .wWristOffset = New Point(.WristOffset)
                        .IsChangeOnWristOffset = ENUM_TIPCHANGE.CALC
                    Else
                        Dim mv As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
                        ' Moves back dX along the calibrated tip's IJK from its measured centre:
                        ' measured (0.01,0,-100.02), IJK (0,0,1) and dX 50 give (0.01,0,-150.02),
                        ' keeping the calibrated tip's measured error.
                        mv.X = CalibratedTip.MeasXYZ.X - dX * CalibratedTip.IJK.I
                        mv.Y = CalibratedTip.MeasXYZ.Y - dX * CalibratedTip.IJK.J
                        mv.Z = CalibratedTip.MeasXYZ.Z - dX * CalibratedTip.IJK.K
                        .MeasXYZ = mv
                        .wMeasXYZ = New Point(.MeasXYZ)
                        .IsChangeOnMeasXYZ = ENUM_TIPCHANGE.CALC
                        ' A failure on the fast values is ignored, leaving MeasXYZFast and its
                        ' flag untouched while the date and time are still copied.
                        Try
                            mv = CreateObject("PCDLRN.PointData")
                            mv.X = CalibratedTip.MeasXYZFast.X - dX * CalibratedTip.IJK.I
                            mv.Y = CalibratedTip.MeasXYZFast.Y - dX * CalibratedTip.IJK.J
                            mv.Z = CalibratedTip.MeasXYZFast.Z - dX * CalibratedTip.IJK.K
                            .MeasXYZFast = mv
                            .wMeasXYZFast = New Point(.MeasXYZFast)
                            .IsChangeOnMeasXYZFast = ENUM_TIPCHANGE.CALC
                        Catch ex As Exception

                        End Try
                    End If
                    ' Copies the calibration date and time into the w-prefixed values and the
                    ' wrapped tip, so a second call for the same calibrated tip returns False at
                    ' the early check.
                    .wDate = CalibratedTip.wDate
                    .wTime = CalibratedTip.wTime
                    .Date = CalibratedTip.wDate
                    .Time = CalibratedTip.wTime
                    .IsChangeOnDate = ENUM_TIPCHANGE.CALC
                    .IsChangeOnTime = ENUM_TIPCHANGE.CALC
                    ' Refreshes bound views, including IsCalibrated, which now follows the copied
                    ' date and time.
                    UpdateStatus()
                    BRC = True
                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        ' An exception part way through shows a message and returns False, but the writes made to
        ' the wrapped tip before it remain.
        Return BRC
    End Function
    ''' <summary>
    ''' Resets the wrapped tip first, then rewrites the values it changed, so bound views and the
    ''' wrapped tip agree afterwards.
    ''' </summary>
    Public Function ResetTip() As Boolean
        Dim bRC As Boolean = False
        Dim sFunctionName As String = String.Format("{0} - {1}", NameOf(WrapperPCDTip), NameOf(ResetTip))
        Try
            Tip.ResetMeasToTheo()
            ' "Unknown" is the exact text that IsCalibrated treats as not calibrated.
            wDate = "Unknown"
            wTime = "Unknown"
            [Date] = "Unknown"
            Time = "Unknown"
            ' wMeasXYZ is reloaded from the nominal XYZ of the wrapped tip, while the fast
            ' position and wrist offset are reloaded from their own values.
            wMeasXYZ = New Point(Tip.XYZ)
            wMeasXYZFast = New Point(Tip.MeasXYZFast)
            wWristOffset = New Point(Tip.WristOffset)
            UpdateStatus()
            ' Runs after UpdateStatus, so the flags end as RESET rather than the values set
            ' earlier.
            ResetIsChangeStatus()
            bRC = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bRC
    End Function
#End Region
    ''' <summary>
    ''' A tip shows as its ID from the constructor's snapshot.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return wID
    End Function
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Handlers run synchronously on the caller's thread, so any exception they throw reaches the
    ''' calling method, which is why each method above wraps its work in Try.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#Region "ITip Methods"
    ''' <summary>
    ''' Builds a new wrapper around the same underlying tip, so both share one live tip; the new
    ''' wrapper's snapshot is read again from that tip, and its flags start at NONE. The cast fails
    ''' if Tip holds an ITip that is not a PCDLRN.Tip.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim dummy = CType(Me.Tip, PCDLRN.Tip)
        Dim newTip = New WrapperPCDTip(dummy)
        Me.Tip = dummy
        Return newTip
    End Function

    ''' <summary>
    ''' The ITip members read and write the wrapped tip directly, so they reflect its current state
    ''' rather than the snapshot.
    ''' </summary>
    Public ReadOnly Property ID As String Implements PCDLRN.ITip.ID
        Get
            Return Tip.ID
        End Get
    End Property

    Public ReadOnly Property TipNum As Integer Implements PCDLRN.ITip.TipNum
        Get
            Return Tip.TipNum
        End Get
    End Property

    Public ReadOnly Property TipType As PCDLRN.ENUM_TIPTYPES Implements PCDLRN.ITip.TipType
        Get
            Return Tip.TipType
        End Get
    End Property

    Public ReadOnly Property a As Double Implements PCDLRN.ITip.a
        Get
            Return Tip.a
        End Get
    End Property

    Public ReadOnly Property b As Double Implements PCDLRN.ITip.b
        Get
            Return Tip.b

        End Get
    End Property

    Public ReadOnly Property C As Double Implements PCDLRN.ITip.C
        Get
            Return Tip.C
        End Get
    End Property

    ''' <summary>
    ''' Raises "diam", not "wdiam", so views bound to wdiam are not refreshed by this setter.
    ''' </summary>
    Public Property diam As Double Implements PCDLRN.ITip.diam
        Get
            Return Tip.diam
        End Get
        Set(value As Double)
            Tip.diam = value
            OnPropertyChanged("diam")
        End Set
    End Property

    ''' <summary>
    ''' Does not touch wDate; callers such as CalcShankTip and ResetTip set both.
    ''' </summary>
    Public Property [Date] As String Implements PCDLRN.ITip.Date
        Get
            Return Tip.Date
        End Get
        Set(value As String)
            Tip.Date = value
        End Set
    End Property

    Public Property Time As String Implements PCDLRN.ITip.Time
        Get
            Return Tip.Time
        End Get
        Set(value As String)
            Tip.Time = value
        End Set
    End Property

    Public Property IJK As PCDLRN.PointData Implements PCDLRN.ITip.IJK
        Get
            Return Tip.IJK
        End Get
        Set(value As PCDLRN.PointData)
            Tip.IJK = value
        End Set
    End Property

    Public Property MeasXYZ As PCDLRN.PointData Implements PCDLRN.ITip.MeasXYZ
        Get
            Return Tip.MeasXYZ
        End Get
        Set(value As PCDLRN.PointData)
            Tip.MeasXYZ = value
            OnPropertyChanged("MeasXYZ")
        End Set
    End Property

    Public Property MeasDiam As Double Implements PCDLRN.ITip.MeasDiam
        Get
            Return Tip.MeasDiam
        End Get
        Set(value As Double)
            Tip.MeasDiam = value
            OnPropertyChanged("MeasDiam")
        End Set
    End Property
    <DisplayName("StandardDeviation")>
    Public ReadOnly Property StandardDeviation As Double Implements PCDLRN.ITip.StandardDeviation
        Get
            Return Tip.StandardDeviation
        End Get
    End Property
    <DisplayName("RadialDeviation")>
    Public Property PrbRdv As Double Implements PCDLRN.ITip.PrbRdv
        Get
            Return Tip.PrbRdv
        End Get
        Set(value As Double)
            Tip.PrbRdv = value
        End Set
    End Property
    <Browsable(False)>
    Public ReadOnly Property Parent As PCDLRN.Tips Implements PCDLRN.ITip.Parent
        Get
            Return Tip.Parent
        End Get
    End Property

    Public ReadOnly Property Thickness As Double Implements PCDLRN.ITip.Thickness
        Get
            Return Tip.Thickness
        End Get
    End Property

    Public ReadOnly Property MeasThickness As Double Implements PCDLRN.ITip.MeasThickness
        Get
            Return Tip.MeasThickness
        End Get
    End Property

    ''' <summary>
    ''' Raises no change event; CalcShankTip sets wWristOffset itself after writing this.
    ''' </summary>
    Public Property WristOffset As PCDLRN.PointData Implements PCDLRN.ITip.WristOffset
        Get
            Return Tip.WristOffset
        End Get
        Set(value As PCDLRN.PointData)
            Tip.WristOffset = value
        End Set
    End Property

    Public ReadOnly Property WristTipIJK As PCDLRN.PointData Implements PCDLRN.ITip.WristTipIJK
        Get
            Return Tip.WristTipIJK
        End Get
    End Property

    Public Property XYZ As PCDLRN.PointData Implements PCDLRN.ITip.XYZ
        Get
            Return Tip.XYZ
        End Get
        Set(value As PCDLRN.PointData)
            Tip.XYZ = value
        End Set
    End Property

    Public Property Selected As Boolean Implements PCDLRN.ITip.Selected
        Get
            Return Tip.Selected
        End Get
        Set(value As Boolean)
            Tip.Selected = value
        End Set
    End Property

    Public Property Nickname As String Implements PCDLRN.ITip.Nickname
        Get
            Return Tip.Nickname
        End Get
        Set(value As String)
            Tip.Nickname = value
        End Set
    End Property

    Public Property DMISLabel As String Implements PCDLRN.ITip.DMISLabel
        Get
            Return Tip.DMISLabel
        End Get
        Set(value As String)
            Tip.DMISLabel = value
        End Set
    End Property

    Public Property Rotation As Double Implements PCDLRN.ITip.Rotation
        Get
            Return Tip.Rotation
        End Get
        Set(value As Double)
            Tip.Rotation = value
        End Set
    End Property

    Public Property MeasXYZFast As PCDLRN.PointData Implements PCDLRN.ITip.MeasXYZFast
        Get
            Return Tip.MeasXYZFast
        End Get
        Set(value As PCDLRN.PointData)
            Tip.MeasXYZFast = value
        End Set
    End Property

    Public ReadOnly Property MeasDiamFast As Double Implements PCDLRN.ITip.MeasDiamFast
        Get
            Return Tip.MeasDiamFast
        End Get
    End Property

#End Region
#Region "ITip Functions"
    ''' <summary>
    ''' Does not refresh the w-prefixed values; ResetTip does that after calling the wrapped tip's
    ''' reset.
    ''' </summary>
    Public Sub ResetMeasToTheo() Implements PCDLRN.ITip.ResetMeasToTheo
        Tip.ResetMeasToTheo()
    End Sub

    ''' <summary>
    ''' The index is passed on unchanged, with no check against GetGeneralParametersCount.
    ''' </summary>
    Public Function GetGeneralParameters(I As Integer) As Double Implements PCDLRN.ITip.GetGeneralParameters
        Return Tip.GetGeneralParameters(I)
    End Function

    Public Sub SetGeneralParameters(I As Integer, v As Double) Implements PCDLRN.ITip.SetGeneralParameters
        Tip.SetGeneralParameters(I, v)
    End Sub
#End Region
#Region "ITip Additional Members"
    Function GetGeneralParametersCount() As Integer Implements PCDLRN.ITip.GetGeneralParametersCount
        Return Tip.GetGeneralParametersCount()
    End Function

    ''' <summary>
    ''' Passes straight through to the wrapped tip and raises no change event.
    ''' </summary>
    Property ScnRdv As Double Implements PCDLRN.ITip.ScnRdv
        Get
            Return Tip.ScnRdv
        End Get
        Set(value As Double)
            Tip.ScnRdv = value
        End Set
    End Property
#End Region
End Class
