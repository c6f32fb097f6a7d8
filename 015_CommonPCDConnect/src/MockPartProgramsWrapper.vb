''' <summary>
''' Wrapper-Klasse um MockPartPrograms ohne Erbung zu implementieren.
''' Delegiert alle Methodenaufrufe an die tatsächliche MockPartPrograms-Instanz.
''' </summary>
Friend Class MockPartProgramsWrapper
    Implements PCDLRN.PartPrograms

    ''' <summary>
    ''' All state lives in the wrapped collection, and this class only forwards calls. Every
    ''' member returning PCDLRN.PartProgram returns Nothing, so callers reach the programs only
    ''' through the MockPartPrograms instance.
    ''' </summary>
    Private ReadOnly _mockPartPrograms As MockPartPrograms
    ''' <summary>
    ''' Returned by both Application and Parent. The constructor does not check either argument
    ''' for Nothing.
    ''' </summary>
    Private ReadOnly _mockApplication As MockPCDApplication

    ''' <summary>
    ''' Konstruktor. Initialisiert die Wrapper-Instanz.
    ''' </summary>
    ''' <param name="mockPartPrograms">Die Mock-PartPrograms-Instanz, an die Aufrufe delegiert werden.</param>
    ''' <param name="mockApplication">Die Mock-Application-Instanz für die Application-Property.</param>
    Public Sub New(ByVal mockPartPrograms As MockPartPrograms, ByVal mockApplication As MockPCDApplication)
        _mockPartPrograms = mockPartPrograms
        _mockApplication = mockApplication
    End Sub

    ''' <summary>
    ''' Methode zum Öffnen eines Part-Programms, die den tatsächlichen Methodenaufruf delegiert.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname des zu öffnenden Programms.</param>
    ''' <param name="Mode">Der Modus zum Öffnen der Datei.</param>
    ''' <returns>Immer Nothing.</returns>
    Public Function Open(ByVal FileName As String, ByVal Mode As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.Open
        ' Delegiert an die MockPartPrograms-Instanz
        _mockPartPrograms.Open(FileName, Mode)
        ' Returns Nothing even when the program was opened or re-activated. The result shows
        ' up only as Active on the wrapped collection. Mode is passed on, but Open ignores it.
        Return Nothing ' Da wir Mock-Objekte verwenden, geben wir hier Nothing zurück
    End Function

    ''' <summary>
    ''' Gibt die Anzahl der geöffneten Programme zurück.
    ''' </summary>
    Public ReadOnly Property Count As Integer Implements PCDLRN.PartPrograms.Count
        Get
            ' Counts every listed program, including ones added without being opened.
            Return _mockPartPrograms.Count
        End Get
    End Property

    ''' <summary>
    ''' Gibt das Part-Programm anhand des Namens oder der Nummer zurück.
    ''' </summary>
    ''' <param name="NameorNum">Der Name oder die Nummer des Programms.</param>
    ''' <returns>Immer Nothing.</returns>
    Public Function Item(ByVal NameorNum As Object) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.Item
        ' Implementierung für Mock-Umgebung
        Return Nothing
    End Function

    ''' <summary>
    ''' Gibt die Anwendungsschicht zurück.
    ''' </summary>
    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.PartPrograms.Application
        Get
            Return _mockApplication
        End Get
    End Property

    ''' <summary>
    ''' Gibt das übergeordnete Objekt zurück.
    ''' </summary>
    Public ReadOnly Property Parent As PCDLRN.Application Implements PCDLRN.PartPrograms.Parent
        Get
            Return _mockApplication
        End Get
    End Property

    ''' <summary>
    ''' Schließt alle geöffneten Programme.
    ''' </summary>
    Public Sub CloseAll() Implements PCDLRN.PartPrograms.CloseAll
        ' Clears every program's commands and sets the active program to Nothing.
        _mockPartPrograms.CloseAll()
    End Sub

    ''' <summary>
    ''' Entfernt ein Programm aus der geöffneten Liste.
    ''' </summary>
    ''' <param name="NameorNum">Der Name oder die Nummer des zu entfernenden Programms.</param>
    ''' <returns>Immer True.</returns>
    Public Function Remove(ByVal NameorNum As Object) As Boolean Implements PCDLRN.PartPrograms.Remove
        ' Only a string argument has any effect: it is matched by name or full path, and that
        ' program is closed and removed. Numeric indexes are ignored. True is returned whether
        ' or not anything was removed.
        If TypeOf NameorNum Is String Then
            _mockPartPrograms.Close(NameorNum.ToString())
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fügt ein neues Part-Programm hinzu.
    ''' </summary>
    ''' <param name="Name">Der Name des Programms.</param>
    ''' <param name="Units">Die Maßeinheiten des Programms.</param>
    ''' <param name="Machine">Der Name der Maschine.</param>
    ''' <param name="probeFile">Der Tastkopf-Datei-Name.</param>
    ''' <returns>Immer Nothing.</returns>
    Public Function Add(ByVal Name As String, ByVal Units As PCDLRN.UNITTYPE, ByVal Machine As String, ByVal probeFile As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.Add
        ' Name is treated as a full path, and Units, Machine and probeFile are dropped. The
        ' new program is not made active. Adding the same name twice creates two entries.
        Dim pp = New MockPartProgram(Name)
        _mockPartPrograms.Add(pp)
        Return Nothing
    End Function

    ''' <summary>
    ''' Öffnet eine Routine (Part-Programm) mit CAD-Datei und Maschinenname.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der Routine.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function OpenRoutine(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.OpenRoutine
        ' CAD file and machine name are dropped. Like Open, an already listed path is only
        ' re-activated.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Öffnet eine Inspection Plan (Part-Programm) mit CAD-Datei und Planungsdateiname.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der Inspection Plan.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <param name="PlanFileName">Der Dateiname der Planungsdatei.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function OpenInspectionPlan(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanFileName As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.OpenInspectionPlan
        ' CAD and plan file names are dropped. The routine is opened through Open, or
        ' re-activated if already listed.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Erstellt eine neue Routine (Part-Programm).
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der neuen Routine.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <param name="probeFile">Der Tastkopf-Datei-Name.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function CreateRoutine(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String, ByVal probeFile As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.CreateRoutine
        ' Creating an already listed path re-activates the existing program instead of making
        ' a new one.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Erstellt eine neue Routine aus einem Inspection Plan (Part-Programm).
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der neuen Routine.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <param name="PlanFileName">Der Dateiname der Inspection Plan.</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function CreateRoutineFromInspectionPlan(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanFileName As String, ByVal MachineName As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.CreateRoutineFromInspectionPlan
        ' CAD file, plan file and machine name are dropped. The call behaves like Open.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Erstellt eine neue Inspection Plan (Part-Programm).
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der neuen Inspection Plan.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function CreateInspectionPlan(ByVal FileName As String, ByVal CadFileName As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.CreateInspectionPlan
        ' CAD file name is dropped. An already listed path is re-activated instead of created.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Erstellt eine neue Inspection Plan aus einer Plan-XML-Datei (Part-Programm).
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der neuen Inspection Plan.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei.</param>
    ''' <param name="PlanXmlFile">Der Dateiname der Plan-XML-Datei.</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function CreateInspectionPlanFromPlanXml(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanXmlFile As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.CreateInspectionPlanFromPlanXml
        ' CAD and plan XML files are dropped. The call behaves like Open.
        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Öffnet eine Routine (Part-Programm) erweitert mit Maschinenname.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der Routine.</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <param name="IncludeCAD">Gibt an, ob die CAD-Datei einbezogen wird oder nicht.</param>
    ''' <param name="out_StatusCode">Statuscode-Variable (eingabe-/ausgabeparameter).</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function OpenEx(ByVal FileName As String, ByVal MachineName As String, ByVal IncludeCAD As Boolean, ByRef out_StatusCode As PCDLRN.OpenRoutineStatus) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.OpenEx
        ' The status is always 0, whatever happens. MachineName and IncludeCAD are dropped.
        out_StatusCode = CType(0, PCDLRN.OpenRoutineStatus)

        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Öffnet eine Routine (Part-Programm) mit CAD-Datei und Maschinenname erweitert.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der Routine.</param>
    ''' <param name="CadFileName">Der Dateiname der CAD-Datei</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <param name="out_StatusCode">Statuscode-Variable (eingabe-/ausgabeparameter).</param>
    ''' <returns>Das Ergebnis von Open.</returns>
    Public Function OpenRoutineEx(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String, ByRef out_StatusCode As PCDLRN.OpenRoutineStatus) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.OpenRoutineEx
        ' The status is always 0. CAD file and machine name are dropped.
        out_StatusCode = CType(0, PCDLRN.OpenRoutineStatus)

        Return Open(FileName, "")
    End Function

    ''' <summary>
    ''' Gibt Informationen zu Mini-Routinen in einer Liste zurück.
    ''' </summary>
    ''' <param name="RoutineFullPath">Der vollständige Pfad der Routine.</param>
    ''' <returns>Immer Nothing.</returns>
    Public Function GetMiniRoutineInfoList(ByVal RoutineFullPath As String) As PCDLRN.MiniroutineInfoList Implements PCDLRN.PartPrograms.GetMiniRoutineInfoList
        ' Returns Nothing instead of an empty list, so callers must check for Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gibt Markierte-Set-Informationen zu einer Routine zurück.
    ''' </summary>
    ''' <param name="RoutineFullPath">Der vollständige Pfad der Routine.</param>
    ''' <returns>Immer Nothing.</returns>
    Public Function GetMarkedSetInfoList(ByVal RoutineFullPath As String) As PCDLRN.MarkedSetInfoList Implements PCDLRN.PartPrograms.GetMarkedSetInfoList
        ' Returns Nothing instead of an empty list, so callers must check for Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Migriert eine Routine und generiert Reports.
    ''' </summary>
    ''' <param name="FileName">Der Dateiname der Routine.</param>
    ''' <param name="MachineName">Der Name der Maschine.</param>
    ''' <param name="MigratedWithReportPath">Der Pfad für die migrierte Routine mit Report.</param>
    ''' <param name="MigratedWithoutReportPath">Der Pfad für die migrierte Routine ohne Report.</param>
    ''' <param name="out_StatusCode">Statuscode-Variable (eingabe-/ausgabeparameter).</param>
    ''' <returns>Immer 0.</returns>
    Public Function MigrateRoutine(ByVal FileName As String, ByVal MachineName As String, ByVal MigratedWithReportPath As String, ByVal MigratedWithoutReportPath As String, ByRef out_StatusCode As PCDLRN.OpenRoutineStatus) As Integer Implements PCDLRN.PartPrograms.MigrateRoutine
        ' No migration takes place. Both the status and the return value are always 0, and no
        ' paths are written.
        out_StatusCode = CType(0, PCDLRN.OpenRoutineStatus)
        Return 0
    End Function

    ''' <summary>
    ''' Fügt ein neues Part-Programm hinzu.
    ''' </summary>
    ''' <param name="Name">Der Name des Programms.</param>
    ''' <param name="Units">Die Maßeinheiten des Programms.</param>
    ''' <param name="STANDARD">Der Standard (GDT_ASME, GDT_ISO, GDT_JIS, GDT_NONE).</param>
    ''' <param name="Machine">Der Name der Maschine.</param>
    ''' <param name="probeFile">Der Tastkopf-Datei-Name.</param>
    ''' <returns>Das Ergebnis von Add.</returns>
    Public Function Add2(ByVal Name As String, ByVal Units As PCDLRN.UNITTYPE, ByVal STANDARD As PCDLRN.GDTTYPE, ByVal Machine As String, ByVal probeFile As String) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms.Add2
        ' The GDT standard is dropped, leaving the same effect as Add: a new entry is listed,
        ' it is not made active, and Nothing is returned.
        Return Add(Name, Units, Machine, probeFile)
    End Function

    ''' <summary>
    ''' Gibt das Part-Programm anhand des Namens oder der Nummer zurück.
    ''' </summary>
    ''' <param name="NameorNum">Der Name oder die Nummer des Programms.</param>
    ''' <returns>Das Ergebnis von Item.</returns>
    Public Function _Item(ByVal NameorNum As Object) As PCDLRN.PartProgram Implements PCDLRN.PartPrograms._Item
        ' Forwards to Item, which returns Nothing for every name or number.
        Return Item(NameorNum)
    End Function

    ''' <summary>
    ''' Erzeugt einen neuen Enumerator für die geöffneten Programme.
    ''' </summary>
    Public Property NewEnum As Object Implements PCDLRN.PartPrograms.NewEnum
        Get
            ' Each read returns a new enumerator over the live list, which becomes invalid if
            ' the collection changes. Assignments to NewEnum are discarded.
            Return _mockPartPrograms.GetEnumerator()
        End Get
        Set(value As Object)

        End Set
    End Property

End Class
