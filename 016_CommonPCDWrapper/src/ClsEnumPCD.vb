#Region "PCD Enums - PCD Type Library PcdLrn 3.06.541"
''' <summary>
''' Entfernungsfilter beim Suchen eines nachfolgenden Punktes (Punkt mit Entfernungsangabe)
''' </summary>
''' <remarks></remarks>
Public Enum ENUM_DISTANCE_FILTER
    ' Funktion liefert immer den nächsten gefundenen Punkt
    OFF
    ' Funktion liefert nur einen Punkt mit positiver Entfernungsangabe
    POS
    ' Funktion liefert nur einen Punkt mit negativer Entfernungsangabe
    NEG
    ' Funktion liefert nur einen Punkt
    BOTH
End Enum
#End Region

#Region "Anwender-Enums"
''' <summary>
''' Geeignete Rückgabe einer Funktion und Status der CLsPPRUN Instanz
''' </summary>
''' <remarks></remarks>
Public Enum ENUM_MESSPROGRAMME_EINLESEN
    ' Das Einlesen war erfolgreich und das Messprogramm ist vollständig einlesbar.
    OK
    ' Beim Einlesen traten Fehler auf -> Alles nicht gut.
    FEHLER
    ' Der Messprogrammtyp ist unbekannt und nicht einlesbar.
    UNBEKANNT
    ' Das Messprogramm kann nicht geladen werden, da wegen bekannten Fehlern der Versuch abgebrochen werden muss.
    ABBRUCH
End Enum

''' <summary>
''' Spitzenzentren Update für ein Probe - Objekt
''' </summary>
''' <remarks></remarks>
Public Enum ENUM_PROBE_CALCSHANKTIP_STATUS
    ' Das Update kann noch nicht erfolgen, weil noch nicht alle Spitzen Änderungen wiederholt verarbeit werden.
    PROBE_UPDATE_NOT_DONE
    ' Nach Spitzenänderungen zuerst Neuberechnung vornehmen, das Update aber aussetzen.
    PROBE_HAS_TIPS_TO_UPDATE
    ' Das Update kann erfolgen. Es liegen keine Spitzenänderungen mehr vor.
    PROBE_UPDATE_DONE
End Enum
#End Region

''' <summary>
''' Values are numbered 0 to 3 in declaration order. NONE is 0 and therefore the value of an
''' unset field, so if these values are stored, new members belong at the end.
''' </summary>
Public Enum ENUM_TIPCHANGE
    NONE
    EDIT
    CALC
    RESET
End Enum
