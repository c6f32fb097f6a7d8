' Holds the settings of a distance filter: the selected filter mode, its positive and negative
' limits, and whether it applies to the D1 or D2 distance. It only stores values. The mode and its
' list index are kept in separate fields, and setting one does not update the other.
Option Strict On
Option Explicit On


<Serializable>
Public Class ClsFilterByDistance

#Region "Felder"

    Private Const ConstClassName As String = NameOf(ClsFilterByDistance)
    ''' <summary>
    ''' Array.IndexOf looks for a member name equal to the enum type's own name and gives -1 when
    ''' none exists.
    ''' </summary>
    Private _SelectedDistanceFilterIndex As Integer = Array.IndexOf([Enum].GetNames(GetType(ENUM_DISTANCE_FILTER)), NameOf(ENUM_DISTANCE_FILTER))
    Protected _SelectedDistanceFilter As ENUM_DISTANCE_FILTER = ENUM_DISTANCE_FILTER.OFF

#End Region 'Felder

#Region "Methoden"

    Public Sub New()
    End Sub

    Public Sub New(_DistanceFilter As ENUM_DISTANCE_FILTER, _Pos As Double, _Neg As Double, _DistanceProperty As ENUM_DISTANCE_PROPERTY)
        SelectedDistanceFilter = _DistanceFilter
        Pos = _Pos
        Neg = _Neg
        DistanceProperty = _DistanceProperty
    End Sub

#End Region 'Methoden

#Region "Eigenschaften"

    Public Property SelectedDistanceFilterIndex As Integer
        Get
            Return _SelectedDistanceFilterIndex
        End Get
        Set(value As Integer)
            _SelectedDistanceFilterIndex = value
        End Set
    End Property

    Public Property SelectedDistanceFilter As ENUM_DISTANCE_FILTER
        Get
            Return _SelectedDistanceFilter
        End Get
        Set(value As ENUM_DISTANCE_FILTER)
            _SelectedDistanceFilter = value
        End Set
    End Property

    Public Property Pos As Double = 0
    Public Property Neg As Double = 0

    Public Enum ENUM_DISTANCE_PROPERTY
        D1
        D2
    End Enum

    Public Property DistanceProperty As ENUM_DISTANCE_PROPERTY

#End Region 'Eigenschaften

End Class
