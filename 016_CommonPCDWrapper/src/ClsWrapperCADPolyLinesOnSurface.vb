' Wraps a PCDLRN collection of CAD polylines on a surface and forwards the PCDLRN interface
' members to it. It also holds one wrapper per polyline and a flat list of all their points, with
' a WPF view over that list whose current filter decides which points later methods measure and
' project. ExamineSectionForPlungedHoles runs the steps in a fixed order: reset the point state,
' measure the signed distance along a line, filter by that distance, project the points onto CAD
' circles, detect circular groups, filter by radius and collect circle segments, then require
' exactly two circles. A nested class keeps each detected circle segment together with its points
' and the bound points projected onto the CAD model. A separate method writes the points into a
' group behind the last command.
Imports GeometRi
Imports GeometRi.Extensions
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Remoting
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media.Effects
Imports System.Xml
Imports Common.CommonEnumerations
Imports Common.GlobaleEnumeration
Imports Common.Helper
Imports Common.Localization

Imports Common.Math
Imports Common.Math.SOLLETIX
Imports MessageBox = System.Windows.MessageBox
Imports MessageBoxButton = System.Windows.MessageBoxButton
Imports MessageBoxImage = System.Windows.MessageBoxImage

''' <summary>
''' Count and Item are shadowed to forward to the wrapped COM collection, so Me.Count is the COM
''' polyline count, while the inherited collection of wrappers is counted by MyBase.Count.
''' </summary>
Public Class ClsWrapperCADPolyLinesOnSurface
    Inherits ObservableCollection(Of ClsWrapperCADPolyLineOnSurface)
    Implements PCDLRN.CadPolyLinesOnSurface


#Region "Private Member"

    ''' <summary>
    ''' Used as the prefix of method names in trace output and as the message box caption.
    ''' </summary>
    Const ConstClassName As String = "ClsWrapperCADPolyLinesOnSurface"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Leaves CadPolyLinesOnSurface, ParentCad, AllCADPoints, the view and both dictionaries unset,
    ''' so the forwarding members and the analysis methods need them assigned before use.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Creates a new instance Of <see cref="ClsWrapperCADPolyLinesOnSurface"/>  that wraps the provided <see cref="PCDLRN.CadPolyLinesOnSurface"/>  collection.
    ''' Each CAD polyline On surface Is converted To a <see cref="ClsWrapperCADPolyLineOnSurface"/>   And added To this collection.
    ''' The <see cref="AllCADPoints"/>  collection gets filled with all points from all polylines.
    ''' </summary>
    ''' <param name="_CadPolyLinesOnSurface">The CAD polyline-on-surface collection to wrap.</param>
    Public Sub New(_CadPolyLinesOnSurface As PCDLRN.CadPolyLinesOnSurface)
        MyBase.New()
        Dim MethodeName As String = String.Format("{0} - Sub New()", ConstClassName)

        Try
            Dim dtStart = Now
            ' The dictionaries are created before the wrapped collection is read, so they exist
            ' even if building the points throws below.
            DictionaryOfCircles = New Dictionary(Of Double, List(Of ClsWrapperCadPointOnSurface))
            CADCirclesDictionary = New Dictionary(Of String, ClsCADCircle)
            Me.CadPolyLinesOnSurface = _CadPolyLinesOnSurface
            ' The parent model is read through the ICadPolyLinesOnSurface interface; it is kept
            ' for the CAD projections in FindCADHandle and in the ClsCADCircle instances.
            Me.ParentCad = DirectCast(_CadPolyLinesOnSurface, PCDLRN.ICadPolyLinesOnSurface).Parent

            Dim _AllCADPoints As New ObservableCollection(Of ClsWrapperCadPointOnSurface)

            ' Me.Count and Me.Item are the shadowed members, so this walks the COM collection from
            ' 1 to its count, and i is handed on as the polyline's 1-based number.
            For i As Integer = 1 To Me.Count
                Dim CadPolyLineOnSurface As PCDLRN.CadPolyLineOnSurface = Me.Item(i)
                Dim WrapperPolyLine As New ClsWrapperCADPolyLineOnSurface(CadPolyLineOnSurface, i)
                ' Adding through the base collection raises the usual ObservableCollection change
                ' notifications for each wrapper.
                MyBase.Add(WrapperPolyLine)

                For Each CADPoint In WrapperPolyLine
                    _AllCADPoints.Add(CADPoint)
                    ' Set after the add, so it is the 1-based position in the flat list; if the
                    ' first polyline has 4 points, the first point of the second polyline gets 5.
                    CADPoint.IndexInAllPoints = _AllCADPoints.Count
                Next

            Next

            ' Assigned only after the loop completes, so if any wrapper throws, AllCADPoints and
            ' the view stay Nothing.
            Me._AllCADPoints = _AllCADPoints
            ' The view wraps the same list, so filtering it never removes points from
            ' AllCADPoints; methods that iterate the view only reach the points its current filter
            ' passes.
            _LCV_AllCADPoints = New System.Windows.Data.ListCollectionView(AllCADPoints)

            Trace.WriteLine($"{MethodeName} - AllCADPoints.Count  = {AllCADPoints.Count}")

        Catch ex As Exception
            ' Errors are shown and not rethrown, so the caller receives a partly built instance.
            MessageBox.Show(ex.Message, ConstClassName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

#End Region

#Region "Properties"

    Public Property CadPolyLinesOnSurface As PCDLRN.CadPolyLinesOnSurface

    Private _AllCADPoints As ObservableCollection(Of ClsWrapperCadPointOnSurface)
    Public ReadOnly Property AllCADPoints As ObservableCollection(Of ClsWrapperCadPointOnSurface)
        Get
            Return _AllCADPoints
        End Get
    End Property

    Private _LCV_AllCADPoints As System.Windows.Data.ListCollectionView
    Public ReadOnly Property LCV_AllCADPoints As System.Windows.Data.ListCollectionView
        Get
            Return _LCV_AllCADPoints
        End Get
    End Property

    ''' <summary>
    ''' Keyed by circle radius rounded to 3 decimals; GetCircleSegments refills it and
    ''' ExamineSectionForPlungedHoles needs exactly two entries.
    ''' </summary>
    Private DictionaryOfCircles As Dictionary(Of Double, List(Of ClsWrapperCadPointOnSurface))

    Private _CADCirclesDictionary As Dictionary(Of String, ClsCADCircle)
    ''' <summary>
    ''' Keyed by CadSequence as text and filled by ExamineIfGroupedPointsFormCircle; the setter lets
    ''' ExamineSectionForPlungedHoles replace it with a copy sorted by radius.
    ''' </summary>
    Public Property CADCirclesDictionary As Dictionary(Of String, ClsCADCircle)
        Get
            Return _CADCirclesDictionary
        End Get
        Set(value As Dictionary(Of String, ClsCADCircle))
            _CADCirclesDictionary = value
        End Set
    End Property

    ''' <summary>
    ''' Set from the wrapped collection's Parent in the constructor and passed to each ClsCADCircle
    ''' for its projections.
    ''' </summary>
    Private ParentCad As PCDLRN.CadModel

    Public Property EnumCadCollections As PCDLRN.ENUM_CAD_COLLECTIONS
#End Region

#Region "Public Methods"

    Public Overrides Function ToString() As String
        ' Uses the shadowed Count, so it reports the COM polyline count, not the number of points.
        Return $"Count={Me.Count}"
    End Function

    ''' <summary>
    ''' Filters all CAD points by distance and returns the filtered points as a new collection.
    ''' The filtering uses either the 1st or 2nd distance property (<see cref="ClsWrapperCadPointOnSurface.D1"/>  or <see cref="ClsWrapperCadPointOnSurface.D2"/> )
    ''' according to the provided <paramref name="_FilterByDistance"/> settings.
    ''' </summary>
    ''' <param name="_FilterByDistance">Distance filter mode and range (positive/negative).</param>
    ''' <returns>A new <see cref="ObservableCollection(Of ClsWrapperCadPointOnSurface)"/>  with all points matching the filter.</returns>
    Public Function FilterPointsByDistance(_FilterByDistance As ClsFilterByDistance) As ObservableCollection(Of ClsWrapperCadPointOnSurface)
        Dim MethodeName As String = $"{ConstClassName} - {NameOf(FilterPointsByDistance)}"

        Try
            ' Lokale Kopie der Filterwerte
            Dim _Pos = _FilterByDistance.Pos
            Dim _Neg = _FilterByDistance.Neg
            Dim BezeichnerDesDistanzFilters As String = _FilterByDistance.DistanceProperty.ToString

            ' ✅ Aktuelle Anzahl VOR Filter
            If LCV_AllCADPoints IsNot Nothing Then

                ' Counts the view under whatever filter is already on it, so the before and after
                ' figures compare against that filter, not against AllCADPoints.
                Dim CountVorher As Integer = LCV_AllCADPoints.Count

                ' ✅ Debug-Ausgabe: Was wird gefiltert?
                Trace.WriteLine($"{MethodeName}: === Filter für {BezeichnerDesDistanzFilters} ===")
                Trace.WriteLine($"  - Punkte vorher: {CountVorher}")
                Trace.WriteLine($"  - Filter-Typ: {_FilterByDistance.SelectedDistanceFilter}")
                Trace.WriteLine($"  - Pos: {_Pos:F3}, Neg: {_Neg:F3}")

                ' ✅ Speichere existierenden Filter (falls vorhanden)
                Dim ExistingFilter As Predicate(Of Object) = LCV_AllCADPoints.Filter

                ' ✅ Distanz-Auswahl (D1 oder D2)
                Dim DistanceSelector As Func(Of ClsWrapperCadPointOnSurface, Double) = If(_FilterByDistance.DistanceProperty = ClsFilterByDistance.ENUM_DISTANCE_PROPERTY.D1,
                                                                                          Function(p As ClsWrapperCadPointOnSurface) p.D1,
                                                                                          Function(p As ClsWrapperCadPointOnSurface) p.D2)

                ' ✅ Neuer Distance-Filter
                Dim NewDistanceFilter As Predicate(Of Object) = Nothing

                ' Bounds are strict: POS keeps 0 < d < Pos, NEG keeps Neg < d < 0 and BOTH keeps
                ' either, so d = 0 never passes. With Pos 5 and Neg -5, d = 3 passes POS and BOTH,
                ' d = -2 passes NEG and BOTH, and d = 5 passes none. A NaN distance fails every
                ' comparison, so points with no D2 are dropped by any D2 filter.
                Select Case _FilterByDistance.SelectedDistanceFilter
                    Case ENUM_DISTANCE_FILTER.OFF
                        ' OFF versteht sich als "nicht filtern" = im LCV alle Punkte anzeigen
                        NewDistanceFilter = Nothing

                    Case ENUM_DISTANCE_FILTER.POS
                        NewDistanceFilter = Function(item As Object) As Boolean
                                                ' Items that are not point wrappers are rejected.
                                                Dim CadPoint = TryCast(item, ClsWrapperCadPointOnSurface)
                                                If CadPoint IsNot Nothing Then
                                                    Dim Distance = DistanceSelector(CadPoint)
                                                    Return Distance > 0 AndAlso Distance < _Pos
                                                End If
                                                Return False
                                            End Function

                    Case ENUM_DISTANCE_FILTER.NEG
                        NewDistanceFilter = Function(item As Object) As Boolean
                                                Dim CadPoint = TryCast(item, ClsWrapperCadPointOnSurface)
                                                If CadPoint IsNot Nothing Then
                                                    Dim Distance = DistanceSelector(CadPoint)
                                                    Return Distance < 0 AndAlso Distance > _Neg
                                                End If
                                                Return False
                                            End Function

                    Case ENUM_DISTANCE_FILTER.BOTH
                        NewDistanceFilter = Function(item As Object) As Boolean
                                                Dim CadPoint = TryCast(item, ClsWrapperCadPointOnSurface)
                                                If CadPoint IsNot Nothing Then
                                                    Dim Distance = DistanceSelector(CadPoint)
                                                    Return _
                                                        (Distance > 0 AndAlso Distance < _Pos) OrElse
                                                        (Distance < 0 AndAlso Distance > _Neg)
                                                End If
                                                Return False
                                            End Function

                End Select

                ' ✅ Kombiniere beide Filter
                If NewDistanceFilter Is Nothing Then
                    ' Kein Distance-Filter: nur bestehenden Filter oder keinen
                    LCV_AllCADPoints.Filter = ExistingFilter
                    ' With OFF the view keeps its earlier filter, so OFF shows all points only
                    ' when no other filter was set before.
                    Trace.WriteLine($"  - Kein neuer Filter gesetzt")

                ElseIf ExistingFilter Is Nothing Then
                    ' Nur Distance-Filter aktiv
                    LCV_AllCADPoints.Filter = NewDistanceFilter
                    Trace.WriteLine($"  - Nur {BezeichnerDesDistanzFilters}-Filter aktiv")

                Else
                    ' ✅ Beide Filter aktiv: Kombiniere mit AND
                    LCV_AllCADPoints.Filter = Function(item As Object) As Boolean
                                                  ' The filter already on the view, including a
                                                  ' distance filter left by an earlier call, is ANDed
                                                  ' with the new one, so repeated calls only narrow
                                                  ' the view. ExamineSectionForPlungedHoles sets
                                                  ' Filter to Nothing first so that it starts from all
                                                  ' points.
                                                  Return ExistingFilter(item) AndAlso
                                                         NewDistanceFilter(item)
                                              End Function
                    Trace.WriteLine($"  - Kombiniert: Bestehender Filter AND {BezeichnerDesDistanzFilters}-Filter")
                End If

                ' ✅ Ergebnis-Statistik BEVOR Return
                Dim GefilterteListeDesLCV = LCV_AllCADPoints.Cast(Of ClsWrapperCadPointOnSurface).ToList
                Dim CountNachher As Integer = GefilterteListeDesLCV.Count
                Dim Entfernt As Integer = CountVorher - CountNachher
                ' With 200 points before and 50 after, 150 are removed, which is 75.0 percent; an
                ' empty view before gives 0 instead of the NaN that 0/0 would produce.
                Dim ProzentGefiltert As Double = If(CountVorher > 0, CDbl(Entfernt) / CDbl(CountVorher) * 100, 0)

                Trace.WriteLine($"  - Punkte nachher: {CountNachher}")
                Trace.WriteLine($"  - Entfernt: {Entfernt} ({ProzentGefiltert:F1}%)")

                If GefilterteListeDesLCV.Any Then
                    ' Min and Max are only taken on a non-empty list, because on an empty sequence
                    ' they throw.
                    Dim ListeEnthältDistanzWerteAlsDoubles = GefilterteListeDesLCV.Select(DistanceSelector).ToList
                    Trace.WriteLine($"  - {BezeichnerDesDistanzFilters} Bereich: [{ListeEnthältDistanzWerteAlsDoubles.Min:F3}, {ListeEnthältDistanzWerteAlsDoubles.Max:F3}]")
                Else
                    Trace.WriteLine($"  - ⚠️ WARNUNG: Keine Punkte nach Filter!")
                End If

                ' The caller gets a new collection, while the filter stays on the view for the
                ' methods that run next.
                Return New ObservableCollection(Of ClsWrapperCadPointOnSurface)(GefilterteListeDesLCV)

            Else
                Trace.WriteLine($"{MethodeName}: ⚠️ LCV_AllCADPoints ist Nothing!")
                ' With no view nothing is filtered and an empty collection is returned.
                Return New ObservableCollection(Of ClsWrapperCadPointOnSurface)

            End If

        Catch ex As Exception
            ' Errors are shown and an empty collection is returned; the filter set before the
            ' failure stays on the view.
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Return New ObservableCollection(Of ClsWrapperCadPointOnSurface)

        End Try
    End Function


    ''' <summary>
    ''' Anhand der x,y-Koordinaten und des Vektors  wird eine durschn. Bahnbahn simuliert. Im Schnitt liegen in Y der Löcher welche durchstossen werden,
    ''' D1 hat die negativen Punkte welche zwischen 0 bis -Lenght liegen
    ''' D1 hat die positiven Punkte welche zwischen 0 und +Lenght liegen
    '''
    ''' Anschliessend wird nach AlleCadPoints, welche auf der Bahnbahn liegen mit Hilfe eines CADHandles gruopiert, also:
    '''  1. gruppiere die Punkte nach CADHandle
    '''  2. prüfe ob die Punkte welche auf der Bahnbahn liegen, in Gruppen einen CadHandle<>Nothing in e einer Gruppe haben
    '''  3. prüfe ob die Gruppen als Linie gesehen ==> <c> da wäre das Loch in die Tiefe gestochen worden, oder Kreisförmig <c/c>
    ''' </summary>
    ''' <param name="_Point">Main point for the simulated toolpath.</param>
    ''' <param name="_Vector">Main vector for the simulated toolpath.</param>
    ''' <param name="_Lenght">Half length of the simulated path (both directions).</param>
    Public Function ExamineSectionForPlungedHoles(_Point As Math.SOLLETIX.Point,
                                                  _Vector As Vektor3,
                                                  _Lenght As Double) As Boolean

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(ExamineSectionForPlungedHoles)}"
        Dim Result As Boolean = False

        Try
            ' Both filters use POS mode, so step one keeps 0 < D1 < _Lenght and step two keeps 0 <
            ' D2 < _Lenght; the negative bound is passed but POS never reads it. With _Lenght 20,
            ' a point 12 along the vector is kept and one at -3 is dropped.
            Dim FilterStartOne = New ClsFilterByDistance(ENUM_DISTANCE_FILTER.POS, _Lenght, -_Lenght, ClsFilterByDistance.ENUM_DISTANCE_PROPERTY.D1)
            Dim FilterStartTwo As New ClsFilterByDistance(ENUM_DISTANCE_FILTER.POS, _Lenght, -_Lenght, ClsFilterByDistance.ENUM_DISTANCE_PROPERTY.D2)

            ' With no filter, ComputeD1DistanceAlongLine, which walks the view, reaches every
            ' point.
            LCV_AllCADPoints.Filter = Nothing ' ✅ Filter zurücksetzen

            ' Handles, circle marks and D2 from an earlier run are cleared so they do not form
            ' circles again.
            For Each CadPoint In Me.AllCADPoints
                CadPoint.CADHandle = Nothing
                CadPoint.D2 = Double.NaN
                CadPoint.CADPointAttribute = ClsWrapperCadPointOnSurface.ENUM_CADPOINT_ATTRIBUTE.UNDEFINED
            Next

            Trace.WriteLine(MethodeName)
            Trace.WriteLine($"Point = {_Point} Vector = {_Vector} Lenght = {_Lenght}")

            ' The order matters. D1 must exist before the D1 filter. FindCADHandle walks the
            ' filtered view, so only points inside the D1 range get handles. Circle detection
            ' needs those handles and sets the D2 values that the second filter and
            ' GetCircleSegments read.
            Me.ComputeD1DistanceAlongLine(_Point, _Vector)
            Me.FilterPointsByDistance(FilterStartOne)
            Me.FindCADHandle(Me.ParentCad)
            ' Circle detection reads AllCADPoints rather than the view, but since all handles were
            ' reset above, only points handled in this run take part.
            Me.ExamineIfGroupedPointsFormCircle()
            Me.GroupByCADHandle()
            ' This D2 filter is ANDed with the D1 filter still on the view, so only points inside
            ' the D1 range whose circle radius lies below _Lenght remain visible.
            FilterPointsByDistance(FilterStartTwo)
            ' The returned collection is not used here; the call matters because it refills
            ' DictionaryOfCircles.
            GetCircleSegments()


            ' Any count other than two in either dictionary throws into the Catch, so a warning is
            ' shown and False returned. The counts can differ because CADCirclesDictionary comes
            ' from all handled points, while DictionaryOfCircles comes only from the D2-filtered
            ' view.
            If Me.DictionaryOfCircles.Count <> 2 OrElse Me.CADCirclesDictionary.Count <> 2 Then Throw New Exception("DictionaryOfCircles.Count <> 2 OrElse CADCirclesDictionary.Count <> 2")

            ' Sortiere nach Radius (aufsteigend)
            Me.CADCirclesDictionary = Me.CADCirclesDictionary.OrderBy(Function(kvp) kvp.Value.Radius).ToDictionary(Function(kvp) kvp.Key, Function(kvp) kvp.Value)

            ' After the ascending sort, First is the smaller and Last the larger circle; radii 4.0
            ' and 4.25 give a difference of 0.250 in the trace.
            Dim SmallerCircle = Me.CADCirclesDictionary.First.Value
            Dim Verjüngung = (Me.CADCirclesDictionary.Last.Value.Radius - SmallerCircle.Radius)
            Trace.WriteLine($"  → Differenz Radien: {Verjüngung:F3} mm")

            ' True only when every step ran and exactly two circles were found; the radius
            ' difference is traced but not returned.
            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Result = False
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Ermittelt und anzeigt die Kreis-Segmente in einem LCV
    ''' </summary>
    ''' <returns>ObservableCollection der gefilterten Kreispunkte (LINQ-basiert)</returns>
    Public Function GetCircleSegments() As ObservableCollection(Of ClsWrapperCadPointOnSurface)

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(GetCircleSegments)}"
        Dim ListOfFoundCircleSegmentsAsCollection As New ObservableCollection(Of ClsWrapperCadPointOnSurface)

        Try
            ' ✅ Schritt 1: Validierung - LCV vorhanden?
            If Me.LCV_AllCADPoints Is Nothing Then
                ' With no view an empty collection is returned and DictionaryOfCircles is left as
                ' it was.
                Return ListOfFoundCircleSegmentsAsCollection
            End If

            ' ✅ Schritt 2: CircleSegmente filtern
            Dim _LCV_AsEnumerable = LCV_AllCADPoints.Cast(Of ClsWrapperCadPointOnSurface)
            ' Only points still visible in the view and marked CIRCLE_POINT are taken, so the
            ' result depends on the filter set before the call.
            Dim _GefilterteKreisSegmentePunkte As List(Of ClsWrapperCadPointOnSurface) = _LCV_AsEnumerable _
                .Where(Function(p) p.CADPointAttribute = ClsWrapperCadPointOnSurface.ENUM_CADPOINT_ATTRIBUTE.CIRCLE_POINT).ToList
            Dim CadHandleNotNothing = _GefilterteKreisSegmentePunkte.Where(Function(p) p.CADHandle IsNot Nothing)
            ' Points without a handle are left out before grouping by CadSequence; the groups are
            ' ordered by ascending key.
            Dim Gruppen = CadHandleNotNothing.GroupBy(Function(p) p.CADHandle.CadSequence)
            Dim SortedList = Gruppen.OrderBy(Function(g) g.Key).ToList

            ' ✅ Schritt 3: DictionaryOfCircles neu befüllen (alle gruppierten Kreise)
            Me.DictionaryOfCircles = New Dictionary(Of Double, List(Of ClsWrapperCadPointOnSurface))

            Trace.WriteLine($"{MethodeName}: {SortedList.Count} Kreissegmente gefunden:")

            For Each Gruppe In SortedList
                ' The key is the first point's D2 rounded to 3 decimals; CheckIfPointsFormCircle
                ' gives every point of a circle group the same D2, so any point would give the
                ' same key. For example, 4.12349 becomes 4.123.
                Dim RadiusGerundet As Double = System.Math.Round(Gruppe.First.D2, 3)
                Trace.WriteLine($"  - CadSequence {Gruppe.Key}: {Gruppe.Count} Punkte, Radius={RadiusGerundet} mm")
                ' Two segments whose radii round to the same key make Add throw; the Catch then
                ' shows a warning, the method returns an empty collection and DictionaryOfCircles
                ' keeps the entries added so far.
                Me.DictionaryOfCircles.Add(RadiusGerundet, Gruppe.ToList)
            Next

            ' ✅ Dann: Kategorisierung zurückgeben (für spezifische Zwecke)
            ListOfFoundCircleSegmentsAsCollection = New ObservableCollection(Of ClsWrapperCadPointOnSurface)(_GefilterteKreisSegmentePunkte)

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return ListOfFoundCircleSegmentsAsCollection
    End Function


    ''' <summary>
    ''' Computes the signed distance along a line for each CAD point and stores it in D1.
    ''' </summary>
    ''' <param name="Point">A point on the reference line.</param>
    ''' <param name="vector">The direction of the reference line.</param>
    Public Function ComputeD1DistanceAlongLine(Point As Math.SOLLETIX.Point, vector As Vektor3) As Boolean

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(ComputeD1DistanceAlongLine)}"
        Dim Result As Boolean = False

        Try
            ' Koordinatensystem (Linie) erzeugen
            Dim coord As Line = New Line(Point, vector)

            ' Für jeden Punkt: Abstand der Projektion auf die Linie zum Linienpunkt berechnen und in D1 speichern
            For Each PointOnSurface As ClsWrapperCadPointOnSurface In LCV_AllCADPoints
                ' d runs from the line's point to the point's projection on the line, so its
                ' length is the unsigned distance along the line.
                Dim d As Math.SOLLETIX.Point = PointOnSurface.Point.ProjectToLine(coord) - coord.Point
                PointOnSurface.D1 = d.Lenght

                ' The sign comes from direction: when IstGegenläufig reports d as opposite to the
                ' line vector, D1 is negated. For a line through the origin with vector (0,0,1),
                ' the point (3,4,-7) projects to (0,0,-7), giving length 7 and D1 = -7.
                If (d.ToVector.Normalize.IstGegenläufig(coord.Vector, 0)) Then
                    PointOnSurface.D1 *= -1
                End If
            Next

            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Result = False
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Finds and stores the ClsCadHandleWrapper for each point in LCV_AllCADPoints.
    ''' </summary>
    ''' <param name="Cad">The CAD model used for surface projection.</param>
    Public Function FindCADHandle(Cad As PCDLRN.CadModel) As Boolean

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(FindCADHandle)}"
        Dim Result As Boolean = False

        Try
            ' Walks the filtered view, so points hidden by the filter keep whatever handle they
            ' had before.
            For Each PointOnSurface As ClsWrapperCadPointOnSurface In LCV_AllCADPoints
                ' Each point gets a fresh empty handle for the projection to fill.
                Dim FoundCadHandle As PCDLRN.CadHandle = Cad.GetEmptyCadHandle
                Dim FoundPoint As New VectorPoint
                ' The projection only looks at circle geometry and uses the surface vector option;
                ' only the handle it returns is stored on the point.
                Dim ReturnValue = Cad.CADProjectPoint(PointOnSurface.Point.X, PointOnSurface.Point.Y, PointOnSurface.Point.Z,
                                                    PCDLRN.ENUM_CAD_GEOMETRY_FILTER_FLAGS.CAD_GEOMETRY_CIRCLE,
                                                    PCDLRN.ENUM_CAD_VECTOR_OPTION.SURFACE_VECTOR, PCDLRN.ENUM_CAD_SURFACE_BOUNDARY_OPTION.ADD_NORMAL_CLEARANCE,
                                                    FoundPoint.Point.X, FoundPoint.Point.Y, FoundPoint.Point.Z,
                                                    FoundPoint.Vector.I, FoundPoint.Vector.J, FoundPoint.Vector.K, FoundCadHandle)

                ' On any other result the point's handle stays as it was, which is Nothing after
                ' the reset in ExamineSectionForPlungedHoles.
                If ReturnValue = PCDLRN.ENUM_CAD_RESULT.CAD_FOUND_POINT Then
                    PointOnSurface.CADHandle = New ClsCadHandleWrapper(FoundCadHandle)
                End If

            Next

            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Result = False
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Gruppiert LCV_AllCADPoints nach CADHandle - CadSequence.
    ''' </summary>
    Public Function GroupByCADHandle() As Boolean

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(GroupByCADHandle)}"

        Dim Result As Boolean = False

        Try
            If LCV_AllCADPoints Is Nothing Then
                Return False
            End If

            ' ✅ MINIMAL: Sichere Gruppierung (Exception-safe!)
            LCV_AllCADPoints.GroupDescriptions.Clear()
            ' Grouping only changes how the view presents its items; it neither filters nor feeds
            ' the dictionaries. The path "CADHandle.CadSequence" is built with NameOf so it
            ' follows renames of those properties, and clearing first keeps repeated calls from
            ' stacking group levels.
            LCV_AllCADPoints.GroupDescriptions.Add(
        New PropertyGroupDescription($"{NameOf(ClsWrapperCadPointOnSurface.CADHandle)}.{NameOf(ClsCadHandleWrapper.CadSequence)}")
            )
            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Result = False
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Iteriert über jede Gruppe und schaut, ob z.B. bei den x >3 gleiche CadHandles und gleiche D2 Werte drinne sind.
    ''' Der entsprechende Kreis wird dann gemerkt, als Kreis in CADCirclesDictionary(Of String, ClsCADCircle)
    ''' </summary>
    Public Function ExamineIfGroupedPointsFormCircle() As Boolean

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(ExamineIfGroupedPointsFormCircle)}"
        Dim Result As Boolean = False

        Try
            If LCV_AllCADPoints Is Nothing Then
                Return False
            End If

            ' Cleared on each call so circles from an earlier run do not remain.
            Me.CADCirclesDictionary.Clear()

            ' ✅ Gruppen auflösen: Liste ALLER Punkte nach CadSequence sortiert
            Dim _AllCADPointsnotNothing As IEnumerable(Of ClsWrapperCadPointOnSurface) = Me.AllCADPoints _
                .Where(Function(p) p.CADHandle IsNot Nothing)
            ' GroupBy keeps, inside each group, the order the points have in AllCADPoints, which
            ' decides the first, middle and last points used in CheckIfPointsFormCircle.
            Dim GroupedWithSortedKeys = _AllCADPointsnotNothing.GroupBy(Function(p) p.CADHandle.CadSequence)
            Dim SortedList = GroupedWithSortedKeys.OrderBy(Function(g) g.Key).ToList

            ' ✅ Iterate ALLE Punkte (nicht nur LCV!)
            For Each Gruppe In SortedList
                Trace.WriteLine($"  - CadSequence {Gruppe.Key}: {Gruppe.Count} Punkte")
                ' Fewer than 3 points cannot define a circle, so smaller groups are skipped.
                If Gruppe.Count >= 3 Then
                    ' mit 3 Punkten einen kreis bilden
                    ' ermittle Radius
                    ' prüfe ob Radius identisch zu anderne Punkten ist
                    Dim CircleMaybeOrNot = CheckIfPointsFormCircle(Gruppe)
                    ' The Id is the group's CadSequence as text, so each group yields at most one
                    ' entry.
                    If CircleMaybeOrNot IsNot Nothing Then
                        ' dictionary mit ID = circle sequence
                        Me.CADCirclesDictionary.Add(CircleMaybeOrNot.Id, CircleMaybeOrNot)
                    End If
                End If
            Next

            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Result = False
        End Try

        Return Result
    End Function

    Private Function CheckIfPointsFormCircle(group As Object) As ClsCADCircle

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(CheckIfPointsFormCircle)}"

        Try

            Dim belowOnCircle As Boolean
            Dim MaxLieAbove As Double

            ' ✅ Cast zu IGrouping
            Dim group1 As List(Of ClsWrapperCadPointOnSurface) = Nothing
            ' The cast to IGrouping(Of Object, ...) succeeds only when the key type converts by
            ' reference; for a value-type key it gives Nothing, and the IEnumerable cast below
            ' picks up the same points.
            Dim groupKey = TryCast(group, IGrouping(Of Object, ClsWrapperCadPointOnSurface))
            If groupKey IsNot Nothing Then
                group1 = groupKey.ToList()
                Trace.WriteLine($"{MethodeName}: Gruppe Key={groupKey.Key}, Count={group1.Count}")
            End If

            If group1 Is Nothing Then
                Dim enumerable = TryCast(group, IEnumerable(Of ClsWrapperCadPointOnSurface))
                If enumerable IsNot Nothing Then
                    group1 = enumerable.ToList()
                End If
            End If

            ' No usable points, or fewer than 3, means no circle.
            If group1 Is Nothing OrElse group1.Count < 3 Then
                Return Nothing

            End If

            ' ✅ Wähle Punkte zur Kreis-Berechnung: Anfang, Mitte, Ende
            Dim q As Integer = group1.Count \ 2
            ' The points are taken at indexes 0, Count \ 2 and Count - 1; for 7 points that is 0,
            ' 3 and 6.
            Dim p1 = group1.Item(0).VP.Point        ' Anfangspunkt
            Dim p2 = group1.Item(q).VP.Point        ' Mittelpunkt
            Dim p3 = group1.Item(group1.Count - 1).VP.Point  ' Endpunkt

            ' ✅ Kreis durch diese 3 Punkte berechnen
            Dim cir As Circle
            cir = New Circle(p1, p2, p3)

            ' ✅ Abstände zum Kreismittelpunkt sammeln
            Dim ZLieAround As New List(Of Double)

            For Each GroupPoint In group1
                ' The distance from the circle's centre is measured for every point, including the
                ' three that defined the circle.
                Dim zWert = (cir.CenterPoint - GroupPoint.VP.Point).Lenght
                ZLieAround.Add(zWert)
            Next

            ' ✅ Average berechnen
            Dim sum As Double = ZLieAround.Sum()
            ' The tolerance is 0.5 percent of this average. With an average of 10.0 it is 0.05, so
            ' distances from 9.97 to 10.04 pass (largest deviation 0.04), while a single point at
            ' 10.06 fails the whole group.
            Dim average As Double = sum / ZLieAround.Count

            ' ✅ Toleranz: 0.5%
            Dim tolerance As Double = average * 0.005

            ' ✅ Finde maximale Abweichung
            Dim maxWert As Double = ZLieAround.Max(Function(d) System.Math.Abs(d - average))

            ' ✅ Toleranz-Prüfung
            belowOnCircle = (maxWert <= tolerance)
            MaxLieAbove = maxWert

            ' ✅ DEBUG: Ausgabe
            If belowOnCircle Then
                Trace.WriteLine($"  - Anzahl Punkte: {group1.Count}")
                Trace.WriteLine($"  - Mittelpunkt: {cir.Center}")
                Trace.WriteLine($"  - Durchschn. Radius: {average:F4} mm")
                Trace.WriteLine($"  - Max. Abweichung: {MaxLieAbove:F4} mm")
                Trace.WriteLine($"  - Toleranz: {tolerance:F4} mm")
                Trace.WriteLine($"  - Liegt auf Kreis: {belowOnCircle}")

                For Each GroupPoint In group1
                    ' Every point of the group is marked CIRCLE_POINT and gets the average
                    ' distance as D2, which the D2 filter and GetCircleSegments read later.
                    GroupPoint.CADPointAttribute = ClsWrapperCadPointOnSurface.ENUM_CADPOINT_ATTRIBUTE.CIRCLE_POINT
                    GroupPoint.D2 = average
                Next

                Dim _CadSequence = group1.First.CADHandle.CadSequence
                ' The segment's radius comes from the three-point circle, not from the average
                ' stored in D2, so the two values can differ slightly.
                Dim _CircleSegment As New ClsCADCircle(cir, CType(group, IEnumerable(Of ClsWrapperCadPointOnSurface)), CStr(_CadSequence), Me.ParentCad)
                Return _CircleSegment
            End If

        Catch ex As Exception
            ' Any exception makes the group count as not circular, without a message.
            Return Nothing
        End Try

        ' Reached when the largest deviation exceeds the tolerance.
        Return Nothing
    End Function

#End Region

#Region "Interface PCDLRN.CadPolyLinesOnSurface"

    ''' <summary>
    ''' Shadows hides the inherited Item, so Me.Item(i) returns the COM polyline, not the wrapper;
    ''' the wrappers are reached through MyBase.Item or by enumeration.
    ''' </summary>
    Public Shadows Function Item(Num As Integer) As PCDLRN.CadPolyLineOnSurface Implements PCDLRN.ICadPolyLinesOnSurface.Item
        Return CadPolyLinesOnSurface.Item(Num)
    End Function

    Public Function _Item(Num As Integer) As PCDLRN.CadPolyLineOnSurface Implements PCDLRN.ICadPolyLinesOnSurface._Item
        Return CadPolyLinesOnSurface._Item(Num)
    End Function

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.ICadPolyLinesOnSurface.Application
        Get
            Return CadPolyLinesOnSurface.Application
        End Get
    End Property

    ''' <summary>
    ''' Forwards to the COM collection and hides the inherited count of wrappers.
    ''' </summary>
    Public Shadows ReadOnly Property Count As Integer Implements PCDLRN.ICadPolyLinesOnSurface.Count
        Get
            Return CadPolyLinesOnSurface.Count
        End Get
    End Property

    Public Property NewEnum As Object Implements PCDLRN.ICadPolyLinesOnSurface.NewEnum
        Get
            Return CadPolyLinesOnSurface.NewEnum
        End Get
        Set(value As Object)
            ' Reads and writes pass straight through to the wrapped collection.
            CadPolyLinesOnSurface.NewEnum = value
        End Set
    End Property

    Public ReadOnly Property Parent As PCDLRN.CadModel Implements PCDLRN.ICadPolyLinesOnSurface.Parent
        Get
            Return CadPolyLinesOnSurface.Parent
        End Get
    End Property

#End Region

#Region "Schreiben"

    ''' <summary>
    ''' Schreibt alle (oder die im LCV gefilterten) CAD-Punkte als Vektorpunkte in eine Gruppe hinter den letzten Befehl.
    ''' </summary>
    ''' <param name="IsWriteFilteredLCV">True: nur die Punkte des gefilterten LCV schreiben.</param>
    Public Function SchreibeAlleAlsSchreibeVektorpunkt(IsWriteFilteredLCV As Boolean) As Object

        Dim MethodeName As String = $"{ConstClassName} - {NameOf(SchreibeAlleAlsSchreibeVektorpunkt)}"
        Dim Result As Object = False

        Dim Cmd As PCDLRN.Command
        Dim PointsToWrite As IEnumerable(Of ClsWrapperCadPointOnSurface)
        Dim UID As ClsUID
        Dim GroupName As String

        Try
            ' Writing is placed behind the last command of Parent.Parent's command list.
            Cmd = Me.Parent.Parent.Commands.LastCommand

            ' With IsWriteFilteredLCV False, or with no view, every point is written.
            If IsWriteFilteredLCV AndAlso LCV_AllCADPoints IsNot Nothing Then
                PointsToWrite = LCV_AllCADPoints.Cast(Of ClsWrapperCadPointOnSurface)
            Else
                PointsToWrite = AllCADPoints
            End If

            ' The group is opened behind Cmd before any point is written and closed after the
            ' loop, so the written points land inside it.
            UID = New ClsUID(Cmd) With {.Group = New ClsGroup}
            GroupName = $"{ConstClassName}_{NameOf(AllCADPoints)}"
            UID.Group.WriteGroupAndPositionCursorBehindStartGroupCommand(Cmd, GroupName)

            For Each CadPoint In PointsToWrite
                ' The index is the 1-based position in AllCADPoints, so a point's name is the same
                ' whether or not the filtered view skips points; the third point gets 3 even when
                ' it is the first one written. A Nothing handle interpolates as empty text.
                Dim Index As Integer = AllCADPoints.IndexOf(CadPoint) + 1
                Dim Bezeichner As String = $"ALLECADPOINTS_{CadPoint.CADHandle}_{Index}"
                CadPoint.VP.SchreibeVektorpunkt(Cmd, Bezeichner)
            Next

            UID.Group.CloseGroupAndPositionCursonBehindEndGroupCommand()
            ' Result is False unless the whole write finished.
            Result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodeName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return Result
    End Function

#End Region

#Region "Nested Classes"

    ''' <summary>
    ''' Kapselt ein Kreissegment (geometrisch + fachlich) – Zeichnungssicht.
    ''' Wird anhand der CadSequence (CADHandle.CadSequence) aufgebaut.
    ''' </summary>
    Public Class ClsCADCircle

#Region "Constant"

        Const ConstClassName As String = "ClsWrapperCADPolyLinesOnSurface"

#End Region

#Region "ReadOnlyField"

        ''' <summary>
        ''' The CAD model used to project the first and last points of the segment.
        ''' </summary>
        Private ReadOnly CAD As PCDLRN.CadModel

#End Region

#Region "Constructor"

        Public Sub New(_Circle As Circle, group As IEnumerable(Of ClsWrapperCadPointOnSurface), _Id As String, _CAD As PCDLRN.CadModel)

            Dim MethodeName As String = String.Format("{0} - Sub New()", ConstClassName)

            Me.Circle = _Circle
            Me.Id = _Id
            CAD = _CAD

            ' In a new instance CadPoints is always Nothing at this point, so this branch always
            ' runs.
            If Me.CadPoints Is Nothing Then
                Dim groupKey = TryCast(group, IEnumerable(Of ClsWrapperCadPointOnSurface))
                If groupKey IsNot Nothing Then
                    ' ToList makes the circle's own list, so later regrouping of the outer points
                    ' does not change it.
                    Me.CadPoints = groupKey.ToList()
                End If

                ' The inner bound comes from the first point and the outer bound from the last, in
                ' the group's AllCADPoints order.
                Me.InnerBoundPoint = CADProjectPoint(Me.CadPoints.First)
                Me.OuterBoundPoint = CADProjectPoint(Me.CadPoints.Last)
            End If

            ' Radius immer setzen
            Me.Radius = System.Math.Round(Me.Circle.R, 3)
        End Sub

#End Region

#Region "Properties"

        ' Der Original-Kreis
        Public ReadOnly Property Circle As Circle

        ' Id aus den CadPoints
        Public ReadOnly Property Id As String

        ''' <summary>
        ''' Rounded to 3 decimals from the three-point circle, so R = 4.99962 becomes 5.0;
        ''' ExamineSectionForPlungedHoles sorts the circles by this value.
        ''' </summary>
        Public ReadOnly Property Radius As Double

        ' Liste der zugehörigen CadPoints (aus dieser(!) Instanz)
        Public ReadOnly Property CadPoints As List(Of ClsWrapperCadPointOnSurface)

        Public ReadOnly Property InnerBoundPoint As VectorPoint
        Public ReadOnly Property OuterBoundPoint As VectorPoint
#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Projects with IGNORE_SURFACE_BOUNDARY, unlike FindCADHandle's ADD_NORMAL_CLEARANCE. It
        ''' returns an empty VectorPoint when nothing is found and Nothing on an exception, so
        ''' callers must handle both.
        ''' </summary>
        Private Function CADProjectPoint(CadPoint As ClsWrapperCadPointOnSurface) As VectorPoint
            Dim _VectorPoint As New VectorPoint

            Dim MethodeName As String = String.Format("{0} - {1}", ConstClassName, NameOf(CADProjectPoint))

            Dim _ReturnValue As PCDLRN.ENUM_CAD_RESULT

            Try

                Dim _VP As New VectorPoint
                Dim _CADHandle As New ClsCadHandleWrapper

                _ReturnValue = CAD.CADProjectPoint(CadPoint.X, CadPoint.Y, CadPoint.Z,
                                                    PCDLRN.ENUM_CAD_GEOMETRY_FILTER_FLAGS.CAD_GEOMETRY_CIRCLE,
                                                    PCDLRN.ENUM_CAD_VECTOR_OPTION.SURFACE_VECTOR,
                                                    PCDLRN.ENUM_CAD_SURFACE_BOUNDARY_OPTION.IGNORE_SURFACE_BOUNDARY,
                                                    _VP.Point.X, _VP.Point.Y, _VP.Point.Z,
                                                    _VP.Vector.I, _VP.Vector.J, _VP.Vector.K,
                                                    _CADHandle.CadHandle)

                If _ReturnValue = PCDLRN.ENUM_CAD_RESULT.CAD_FOUND_POINT Then
                    _VectorPoint = _VP
                End If

            Catch ex As Exception
                Trace.WriteLine($"{MethodeName} - {ex.Message}")
                Return Nothing
            End Try

            Return _VectorPoint
        End Function

#End Region

    End Class

#End Region

End Class
