' Holds only a snap type code for an auto vector point. With no Write_Defaults override here, the
' inherited base class version applies.
Namespace ProcessIPDFile
    <Serializable()> Public Class PCDAutoVectorPoint
        Inherits PCDCommonPropertysForAllAutoFeatutes
        Private iSnap_Type As Integer

        Property Snap_Type() As Integer
            Get
                Return iSnap_Type
            End Get
            Set(ByVal value As Integer)
                iSnap_Type = value
            End Set
        End Property

    End Class

End Namespace
