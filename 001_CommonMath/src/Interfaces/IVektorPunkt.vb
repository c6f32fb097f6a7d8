Namespace Interfaces
    ''' <summary>
    ''' Clone returns Object, so callers have to cast the copy back to the implementing type before
    ''' using it.
    ''' </summary>
    Public Interface IVektorPunkt

        ''' <summary>
        ''' Vektor gibt an, "wie" der Wert gelegen ist, kann senkrecht, oder gedreht, aber auch versetzt sein 
        ''' </summary>
        Property Vector() As SOLLETIX.Vektor3
        ''' <summary>
        ''' P sagt "an welchem Punkt sich dieser Wert befindet"
        ''' </summary>
        Property Point() As SOLLETIX.Point
        ''' <summary>
        ''' VektorPunkt das kombinierte Resultat
        ''' </summary>
        Property VectorPoint() As SOLLETIX.VectorPoint

        ''' <summary>
        ''' Kopiert die aktuelle Instanz und gibt diese als neue Instanz zurück
        ''' </summary>
        ''' <returns>Identische Instanz mit denselben Eigenschaften</returns>
        Function Clone() As Object
    End Interface
End Namespace
