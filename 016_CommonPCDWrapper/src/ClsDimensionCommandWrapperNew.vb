Imports PCDLRN
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows

''' <summary>
''' Diese Klasse wrappt das PCDLRN.Command und PCDLrn.DimensionCmd
''' um die Daten an die View zu liefern eventuell später an einer Anfrage vom MacroCmdWrapper.vb
''' </summary>
''' <remarks></remarks>
Public Class ClsDimensionCommandWrapperNew
    Implements DimensionCmd
    Implements ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Privates Feld
    ''' </summary>
    ''' <remarks></remarks>
    Private _uid As ClsUID
    ''' <summary>
    ''' Lädt das Command aus der Datenbank um es zu bestimmen.
    ''' </summary>
    ''' <param name="_Uid"></param>
    ''' <remarks></remarks>
    Public Sub New(_Uid As ClsUID)

        ' Construction stores the UID and then resolves the command once, so a UID that cannot be
        ' found is reported right away. A failure only shows a warning box; the instance is still
        ' returned and each later member repeats the lookup.
        Try

            ' The UID has to be set first because Command resolves through it.
            Me.uid = _Uid

            Dim m_Cmd As Command = Me.Command

        Catch ex As Exception

            ' Exceptions end here, so a caller cannot tell from construction alone whether the
            ' command was found.
            MessageBox.Show(ex.Message, "ClsDimensionCommandWrapper", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try


    End Sub

#Region "Eigenschaften"
    ''' <summary>
    ''' Die UID des Wrapper
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property uid As ClsUID
        Get
            Return _uid
        End Get
        Set(ByVal value As ClsUID)
            ' No command is cached, so assigning a new UID retargets every member at once. No
            ' PropertyChanged is raised for this change.
            _uid = value
        End Set
    End Property

    ''' <summary>
    ''' Rückgabe des PCDLRN.Commands
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Command As Command
        Get
            ''gebe das aktuelle Command zurück!
            Return Me.uid.FindCommandFromUid()
        End Get

    End Property

    ''' <summary>
    ''' Rückgabe des dem Command zugeordneten DimensionCmd
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DimensionCmd As DimensionCmd
        Get
            ' Every call resolves the command again through the UID, so nothing is cached between
            ' calls. If the lookup gives Nothing, reading DimensionCommand raises a
            ' NullReferenceException, and so does every property and method below that goes
            ' through here.
            Return Me.Command.DimensionCommand
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Text für einen Eintrag in eine Listenbox
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String

        If Me.uid IsNot Nothing Then

            ' An ID that is Nothing or empty falls back to the UID text alone.
            If String.IsNullOrEmpty(Me.DimensionCmd.ID) = False Then

                ' Gives "<uid text> ID=<id>", e.g. a UID shown as "U7" with ID "D12" yields "U7
                ' ID=D12". The culture has no effect here because only strings are formatted.
                Return CStr(String.Format(CultureInfo.CurrentCulture, "{0} {1}={2}", Me.uid.ToString, "ID", Me.DimensionCmd.ID))

            Else
                Return Me.uid.ToString()
            End If

        Else
            Return MyBase.ToString()
        End If


    End Function

#Region "INotifyPropertyChanged.PropertyChanged"

    ''' <summary>
    ''' Implementiert INotifyPropertyChanged.PropertyChanged
    ''' </summary>
    ''' <remarks></remarks>
    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Implementiert INotifyPropertyChanged.OnPropertyChanged
    ''' </summary>
    ''' <param name="propertyName"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        ' The sender is always this wrapper; the name passed in should be the wrapper's property
        ' name, since WPF bindings match on it.
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Method"

    ''' <summary>
    ''' Evaluate Basisfunktion
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Evaluate() Implements IDimensionCmd.Evaluate
        Me.DimensionCmd.Evaluate()
    End Sub

    ''' <summary>
    ''' Add Axes to geometry
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddAxes() Implements IDimensionCmd.AddAxes

        Me.DimensionCmd.AddAxes()
    End Sub

    ''' <summary>
    ''' Gibt die von der Maschine gemessenen Datenpunkte zurück.
    ''' </summary>
    ''' <param name="InfoType"></param>
    ''' <param name="CoordSystem"></param>
    ''' <param name="Alignment"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetProfilePointInfos(InfoType As ENUM_POINT_INFO_TYPES, CoordSystem As FDATA_COORDSYS, Alignment As String) As Object Implements IDimensionCmd.GetProfilePointInfos

        Return Me.DimensionCmd.GetProfilePointInfos(InfoType, CoordSystem, Alignment)
    End Function

    ''' <summary>
    ''' Returns a referenced feature. 0=first
    ''' </summary>
    ''' <param name="Num"></param>
    ''' <returns></returns>
    Public Function GetReferencedFeature(Num As Integer) As Command Implements IDimensionCmd.GetReferencedFeature

        Return Me.DimensionCmd.GetReferencedFeature(Num)

    End Function

    ''' <summary>
    ''' Return the digital characteristic thread ID for the dimension's characteristic
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDigitalThreadIDForCharacteristic() As DigitalThreadID Implements IDimensionCmd.GetDigitalThreadIDForCharacteristic

        Return Me.DimensionCmd.GetDigitalThreadIDForCharacteristic()
    End Function

    ''' <summary>
    ''' Set the digital characteristic thread ID for the dimension's characteristic
    ''' </summary>
    ''' <param name="CharacteristicID"></param>
    ''' <returns></returns>
    Public Function SetDigitalThreadIDForCharacteristic(CharacteristicID As DigitalThreadID) As Boolean Implements IDimensionCmd.SetDigitalThreadIDForCharacteristic

        Return Me.DimensionCmd.SetDigitalThreadIDForCharacteristic(CharacteristicID)
    End Function

#End Region


#Region "Property"

    ''' <summary>
    ''' Angle Winkel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Angle As Double Implements IDimensionCmd.Angle
        Get
            Return Me.DimensionCmd.Angle
        End Get
        Set(value As Double)
            ' Setters in this class write straight to the command object returned by the lookup
            ' and raise no PropertyChanged, so a bound view only shows a new value after it reads
            ' the property again.
            Me.DimensionCmd.Angle = value
        End Set
    End Property

    ''' <summary>
    ''' Bonus Wert
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Bonus As Double Implements IDimensionCmd.Bonus
        Get
            Return Me.DimensionCmd.Bonus
        End Get
    End Property

    ''' <summary>
    ''' Devitation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Deviation As Double Implements IDimensionCmd.Deviation
        Get
            Return Me.DimensionCmd.Deviation
        End Get
    End Property

    ''' <summary>
    ''' Devitation Winkel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DevAngle As Double Implements IDimensionCmd.DevAngle
        Get
            Return Me.DimensionCmd.DevAngle
        End Get
    End Property

    ''' <summary>
    ''' Pfad ID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ID As String Implements IDimensionCmd.ID
        Get
            Return Me.DimensionCmd.ID
        End Get
        Set(value As String)
            Me.DimensionCmd.ID = value
        End Set
    End Property

    ''' <summary>
    ''' Pfad Feat1
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Feat1 As String Implements IDimensionCmd.Feat1
        Get
            Return Me.DimensionCmd.Feat1
        End Get
        Set(value As String)
            Me.DimensionCmd.Feat1 = value
        End Set
    End Property

    ''' <summary>
    ''' Pfad Feat2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Feat2 As String Implements IDimensionCmd.Feat2
        Get
            Return Me.DimensionCmd.Feat2
        End Get
        Set(value As String)
            Me.DimensionCmd.Feat2 = value
        End Set
    End Property

    ''' <summary>
    ''' Pfad Feat3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Feat3 As String Implements IDimensionCmd.Feat3
        Get
            Return Me.DimensionCmd.Feat3
        End Get
        Set(value As String)
            Me.DimensionCmd.Feat3 = value
        End Set
    End Property

    ''' <summary>
    ''' Länge
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Length As Double Implements IDimensionCmd.Length
        Get
            Return Me.DimensionCmd.Length
        End Get
        Set(value As Double)
            Me.DimensionCmd.Length = value
        End Set
    End Property

    ''' <summary>
    ''' Nominal
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NOMINAL As Double Implements IDimensionCmd.NOMINAL
        Get
            Return Me.DimensionCmd.NOMINAL
        End Get
        Set(value As Double)
            Me.DimensionCmd.NOMINAL = value
        End Set
    End Property

    ''' <summary>
    ''' Maximum
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Max As Double Implements IDimensionCmd.Max
        Get
            Return Me.DimensionCmd.Max
        End Get
    End Property

    ''' <summary>
    ''' Gemessen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Measured As Double Implements IDimensionCmd.Measured
        Get
            Return Me.DimensionCmd.Measured
        End Get
    End Property

    ''' <summary>
    ''' Minimum
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Min As Double Implements IDimensionCmd.Min
        Get
            Return Me.DimensionCmd.Min
        End Get
    End Property

    ''' <summary>
    ''' Minustoleranz negativer Wert wird zurückgegeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Minus As Double Implements IDimensionCmd.Minus
        Get
            Return Me.DimensionCmd.Minus
        End Get
        Set(value As Double)
            Me.DimensionCmd.Minus = value
        End Set
    End Property

    ''' <summary>
    ''' Plustoleranz
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Plus As Double Implements IDimensionCmd.Plus
        Get
            Return Me.DimensionCmd.Plus
        End Get
        Set(value As Double)
            Me.DimensionCmd.Plus = value
        End Set
    End Property

    ''' <summary>
    ''' Fehleranzeige
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OutTol As Double Implements IDimensionCmd.OutTol
        Get
            ' Same target as DimensionCmd: both go through Command and do one fresh lookup per
            ' call.
            Return Me.Command.DimensionCommand.OutTol
        End Get
    End Property

    ''' <summary>
    ''' Durch das Command fest zugewiesene AchsDefinition
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Parent As Command Implements IDimensionCmd.Parent
        Get
            Return Me.DimensionCmd.Parent
        End Get
    End Property

    ''' <summary>
    ''' Achsvorgabe für die Bemaßung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AXIS As ENUM_DIM_AXISTYPE Implements IDimensionCmd.AXIS
        Get
            Return Me.Command.DimensionCommand.AXIS
        End Get
        Set(value As ENUM_DIM_AXISTYPE)
            ' The set does its own lookup, separate from the one done by any earlier get.
            Me.Command.DimensionCommand.AXIS = value
        End Set
    End Property

    ''' <summary>
    ''' True wenn aus dem Bemaßungselement die Grafische Ausgabe kommt
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GraphicalAnalysis As Boolean Implements IDimensionCmd.GraphicalAnalysis
        Get
            Return Me.DimensionCmd.GraphicalAnalysis
        End Get
        Set(value As Boolean)
            Me.DimensionCmd.GraphicalAnalysis = value
        End Set
    End Property

    ''' <summary>
    ''' True wenn aus dem Bemaßungselement die Ausgabe Textual erzeugt werden soll.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TextualAnalysis As Boolean Implements IDimensionCmd.TextualAnalysis
        Get
            Return Me.DimensionCmd.TextualAnalysis
        End Get
        Set(value As Boolean)
            Me.DimensionCmd.TextualAnalysis = value
        End Set
    End Property

    ''' <summary>
    ''' Toleranzfeld Ausgabe Multiplier
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ArrowMultiplier As Double Implements IDimensionCmd.ArrowMultiplier
        Get
            Return Me.DimensionCmd.ArrowMultiplier
        End Get
        Set(value As Double)
            Me.DimensionCmd.ArrowMultiplier = value
        End Set
    End Property

    ''' <summary>
    ''' Ausgabeformat für den Textualen Ausdruck
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OutputMode As ENUM_DIM_OUTPUTTYPE Implements IDimensionCmd.OutputMode
        Get
            Return Me.DimensionCmd.OutputMode
        End Get
        Set(value As ENUM_DIM_OUTPUTTYPE)
            Me.DimensionCmd.OutputMode = value
        End Set
    End Property

    ''' <summary>
    ''' Parallele- Or Perpendicularebene
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ParallelPerpendicular As ENUM_DIM_PERP_PARALLEL Implements IDimensionCmd.ParallelPerpendicular
        Get
            Return Me.DimensionCmd.ParallelPerpendicular
        End Get
        Set(value As ENUM_DIM_PERP_PARALLEL)
            Me.DimensionCmd.ParallelPerpendicular = value
        End Set
    End Property

    ''' <summary>
    ''' Radiustyp
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RadiusType As ENUM_DIM_RADIUS_TYPE Implements IDimensionCmd.RadiusType
        Get
            Return Me.DimensionCmd.RadiusType
        End Get
        Set(value As ENUM_DIM_RADIUS_TYPE)
            Me.DimensionCmd.RadiusType = value
        End Set
    End Property

    ''' <summary>
    ''' Einheitstyp
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Units As UNITTYPE Implements IDimensionCmd.Units
        Get
            Return Me.DimensionCmd.Units
        End Get
        Set(value As UNITTYPE)
            Me.DimensionCmd.Units = value
        End Set
    End Property

    ''' <summary>
    ''' Profilebemaßungs Modus
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Profile As ENUM_DIM_PROF_TYPE Implements IDimensionCmd.Profile
        Get
            Return Me.DimensionCmd.Profile
        End Get
        Set(value As ENUM_DIM_PROF_TYPE)
            Me.DimensionCmd.Profile = value
        End Set
    End Property


    ''' <summary>
    ''' Bemaßungsmodifikator
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TruePositionModifier As ENUM_DIM_TP_MODIFIER Implements IDimensionCmd.TruePositionModifier
        Get
            Return Me.DimensionCmd.TruePositionModifier
        End Get
        Set(value As ENUM_DIM_TP_MODIFIER)
            Me.DimensionCmd.TruePositionModifier = value
        End Set
    End Property


    ''' <summary>
    ''' Controlls which axes are to be used for True Position Datums and Dimension
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TruePosUseAxis As ENUM_DIM_TP_USE_AXIS Implements IDimensionCmd.TruePosUseAxis
        Get
            Return Me.DimensionCmd.TruePosUseAxis
        End Get
        Set(value As ENUM_DIM_TP_USE_AXIS)
            Me.DimensionCmd.TruePosUseAxis = value
        End Set
    End Property

    ''' <summary>
    ''' X,Y,Z
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AxisLetter As String Implements IDimensionCmd.AxisLetter
        Get
            Return Me.DimensionCmd.AxisLetter
        End Get
    End Property


    ''' <summary>
    ''' Dimension X,Y,Z
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsLocationAxis As Boolean Implements IDimensionCmd.IsLocationAxis
        Get
            Return Me.DimensionCmd.IsLocationAxis
        End Get
    End Property


    Public ReadOnly Property IsTruePosAxis As Boolean Implements IDimensionCmd.IsTruePosAxis
        Get
            Return Me.DimensionCmd.IsTruePosAxis
        End Get
    End Property

    ''' <summary>
    ''' Bezugselement 1 für Bemaßungsbezug
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Datum1 As String Implements IDimensionCmd.Datum1
        Get
            Return Me.DimensionCmd.Datum1
        End Get
        Set(value As String)
            Me.DimensionCmd.Datum1 = value
        End Set
    End Property


    ''' <summary>
    ''' Bezugselement 2 für Bemaßungsbezug
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DATUM2 As String Implements IDimensionCmd.DATUM2
        Get
            Return Me.DimensionCmd.DATUM2
        End Get
        Set(value As String)
            Me.DimensionCmd.DATUM2 = value
        End Set
    End Property


    ''' <summary>
    ''' Bezugselement 3 für Bemaßungsbezug
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Datum3 As String Implements IDimensionCmd.Datum3
        Get
            Return Me.DimensionCmd.Datum3
        End Get
        Set(value As String)
            Me.DimensionCmd.Datum3 = value
        End Set
    End Property


    ''' <summary>
    ''' Bug in pcdlrn.ocx: Kann Rfs und Mmc vertauscht zurückgeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Für alle die Bemaßung in PONTOS und geladen</remarks>
    Public Property TruePositionDatumModifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.TruePositionDatumModifier
        Get
            Return Me.DimensionCmd.TruePositionDatumModifier
        End Get
        Set(value As ENUM_DIM_TP_MATERIAL_CONDITION)
            Me.DimensionCmd.TruePositionDatumModifier = value
        End Set
    End Property


    ''' <summary>
    ''' Bug in pcdlrn.ocx: Kann Rfs und Mmc vertauscht zurückgeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Für alle die Bemaßung in PONTOS selbst platziert</remarks>
    Public Property DimensionModifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.DimensionModifier
        Get
            Return DimensionCmd.DimensionModifier
        End Get
        Set(value As ENUM_DIM_TP_MATERIAL_CONDITION)
            DimensionCmd.DimensionModifier = value
        End Set
    End Property

    ''' <summary>
    ''' Bug in pcdlrn.ocx: Kann Rfs und Mmc vertauscht zurückgeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Für alle die Bemaßung in PONTOS selbst platziert</remarks>
    Public Property Datum1Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum1Modifier
        Get
            Return Me.DimensionCmd.Datum1Modifier
        End Get
        Set(value As ENUM_DIM_TP_MATERIAL_CONDITION)
            Me.DimensionCmd.Datum1Modifier = value
        End Set
    End Property


    ''' <summary>
    ''' Bug in pcdlrn.ocx: Kann Rfs und Mmc vertauscht zurückgeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Für alle die Bemaßung in PONTOS selbst platziert</remarks>
    Public Property Datum2Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum2Modifier
        Get
            Return Me.DimensionCmd.Datum2Modifier
        End Get
        Set(value As ENUM_DIM_TP_MATERIAL_CONDITION)
            Me.DimensionCmd.Datum2Modifier = value
        End Set
    End Property


    ''' <summary>
    ''' Bug in pcdlrn.ocx: Kann Rfs und Mmc vertauscht zurückgeben
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Für alle die Bemaßung in PONTOS selbst platziert</remarks>
    Public Property Datum3Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum3Modifier
        Get
            Return Me.DimensionCmd.Datum3Modifier
        End Get
        Set(value As ENUM_DIM_TP_MATERIAL_CONDITION)
            Me.DimensionCmd.Datum3Modifier = value
        End Set
    End Property


    ''' <summary>
    ''' Zeigt an, ob es sich um eine Profilebemaßung handelt
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Alle</remarks>
    Public ReadOnly Property IsProfileDimension As Boolean Implements IDimensionCmd.IsProfileDimension
        Get
            Return Me.DimensionCmd.IsProfileDimension
        End Get
    End Property


    ''' <summary>
    ''' gibt bei einer Profilebemaßung die Anzahl Punkte zurück
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Alle</remarks>
    Public ReadOnly Property ProfilePointInfoCount As Integer Implements IDimensionCmd.ProfilePointInfoCount
        Get
            Return Me.DimensionCmd.ProfilePointInfoCount
        End Get
    End Property

    ''' <summary>
    ''' Gibt das Winkelziel zurück. Es wird positiv zurückgegeben, wenn der Winkel gegen den Uhrzeigersinn verläuft.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Alle</remarks>
    Public Property Angle2DToFrom As Integer Implements IDimensionCmd.Angle2DToFrom
        Get
            Return Me.DimensionCmd.Angle2DToFrom
        End Get
        Set(value As Integer)
            Me.DimensionCmd.Angle2DToFrom = value
        End Set
    End Property


    ''' <summary>
    ''' Gibt an oder setzt, ob der Winkel als Innen- oder Außenwinkel verstanden wird
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Nur bei 2DW</remarks>
    Public Property Angle2DSupplemental As Integer Implements IDimensionCmd.Angle2DSupplemental
        Get
            Return Me.DimensionCmd.Angle2DSupplemental
        End Get
        Set(value As Integer)
            Me.DimensionCmd.Angle2DSupplemental = value
        End Set
    End Property


#End Region

End Class
