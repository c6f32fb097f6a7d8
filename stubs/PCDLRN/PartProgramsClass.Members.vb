' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of PartProgramsClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class PartProgramsClass

        Public Property NewEnum As Object Implements IPartPrograms.NewEnum
        Public Function OpenRoutine(FileName As String, CadFileName As String, MachineName As String) As PartProgram Implements IPartPrograms.OpenRoutine
            ' Every open, create, list and migrate method in this stub throws
            ' NotImplementedException, unlike the PCDLRN library, which carries the call out and
            ' returns its result, so code that goes through these calls cannot run against the
            ' stub.
            Throw New NotImplementedException()
        End Function
        Public Function OpenInspectionPlan(FileName As String, CadFileName As String, PlanFileName As String) As PartProgram Implements IPartPrograms.OpenInspectionPlan
            Throw New NotImplementedException()
        End Function
        Public Function CreateRoutine(FileName As String, CadFileName As String, MachineName As String, ProbeFile As String) As PartProgram Implements IPartPrograms.CreateRoutine
            Throw New NotImplementedException()
        End Function
        Public Function CreateRoutineFromInspectionPlan(FileName As String, CadFileName As String, PlanFileName As String, MachineName As String) As PartProgram Implements IPartPrograms.CreateRoutineFromInspectionPlan
            Throw New NotImplementedException()
        End Function
        Public Function CreateInspectionPlan(FileName As String, CadFileName As String) As PartProgram Implements IPartPrograms.CreateInspectionPlan
            Throw New NotImplementedException()
        End Function
        Public Function CreateInspectionPlanFromPlanXml(FileName As String, CadFileName As String, PlanXmlFile As String) As PartProgram Implements IPartPrograms.CreateInspectionPlanFromPlanXml
            Throw New NotImplementedException()
        End Function
        Public Function OpenEx(FileName As String, MachineName As String, IncludeCAD As Boolean, ByRef out_StatusCode As OpenRoutineStatus) As PartProgram Implements IPartPrograms.OpenEx
            Throw New NotImplementedException()
        End Function
        Public Function OpenRoutineEx(FileName As String, CadFileName As String, MachineName As String, ByRef out_StatusCode As OpenRoutineStatus) As PartProgram Implements IPartPrograms.OpenRoutineEx
            Throw New NotImplementedException()
        End Function
        Public Function GetMiniRoutineInfoList(RoutineFullPath As String) As MiniroutineInfoList Implements IPartPrograms.GetMiniRoutineInfoList
            Throw New NotImplementedException()
        End Function
        Public Function GetMarkedSetInfoList(RoutineFullPath As String) As MarkedSetInfoList Implements IPartPrograms.GetMarkedSetInfoList
            Throw New NotImplementedException()
        End Function
        Public Function MigrateRoutine(FileName As String, MachineName As String, MigratedWithReportPath As String, MigratedWithoutReportPath As String, ByRef out_StatusCode As OpenRoutineStatus) As Integer Implements IPartPrograms.MigrateRoutine
            Throw New NotImplementedException()
        End Function
        Public Function Add2(Name As String, Units As UNITTYPE, STANDARD As GDTTYPE, Machine As String, ProbeFile As String) As PartProgram Implements IPartPrograms.Add2
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
