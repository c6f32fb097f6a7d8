' Groups the commands of a measurement routine into PCDCommandClass groups and appends those
' groups to the supplied PCDCommandsClass, one command per call. CollectDimensions opens a new
' group for one list of dimension type codes and extends the open group for another list. It keeps
' that open group in the module-level PCDDimension between calls, so commands must be fed in
' routine order. CollectQDASTraceFields gives each matching trace field its own group. Both
' functions return True unless an exception is raised; in that case the message is shown in a box
' and they return False.
Imports System.Windows

Namespace ProcessThePPCommands
Public Module Module_CollectCommands

    ''' <summary>
    ''' Holds the most recently opened dimension group. Commands from the second type list are
    ''' appended to it until a command from the first list replaces it.
    ''' </summary>
    Public Property PCDDimension As PCDCommandClass
    Public Property IsDimensionCollectionInProgress As Boolean = False

    Public Function CollectDimensions(ByVal cmd As PCDLRN.Command, ByVal indexInPP As Integer, ByVal PCDMeasurementRoutine As PCDCommandsClass) As Boolean
        CollectDimensions = False
        Try
            With cmd
                If .IsDimension = True Then
                    Select Case .Type
                        Case CType(1000, PCDLRN.OBTYPE), CType(1105, PCDLRN.OBTYPE), CType(1106, PCDLRN.OBTYPE), CType(1107, PCDLRN.OBTYPE), CType(1108, PCDLRN.OBTYPE), CType(1109, PCDLRN.OBTYPE) : PCDDimension = New PCDCommandClass(indexInPP) : PCDDimension.Add(cmd) : PCDMeasurementRoutine.Add(PCDDimension)
                        ' Relies on an earlier call having set PCDDimension. If none has, Add
                        ' throws, the catch shows the message and the function returns False.
                        Case CType(1002, PCDLRN.OBTYPE), CType(1003, PCDLRN.OBTYPE), CType(1004, PCDLRN.OBTYPE), CType(1005, PCDLRN.OBTYPE), CType(1008, PCDLRN.OBTYPE), CType(1012, PCDLRN.OBTYPE), CType(1014, PCDLRN.OBTYPE) : PCDDimension.Add(cmd)
                        ' Dimension commands of any other type are skipped, and the call still
                        ' returns True.
                        Case Else
                    End Select
                End If
            End With
            CollectDimensions = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Module_CollectCommands  - CollectDimensions()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function
    Public Function CollectQDASTraceFields(ByVal cmd As PCDLRN.Command, ByVal indexInPP As Integer, ByVal PCDMeasurementRoutine As PCDCommandsClass) As Boolean
        CollectQDASTraceFields = False
        Try
            With cmd
                If .IsTraceField = True Then
                    With .TraceFieldCommand
                        If .Name.Contains("QDAS_FLAG") = True Then
                            Dim onePCDQDAS As New PCDCommandClass(indexInPP)
                            onePCDQDAS.Add(cmd)
                            PCDMeasurementRoutine.Add(onePCDQDAS)
                        Else
                            Dim regex1 As New System.Text.RegularExpressions.Regex("K\d\d\d\d")
                            ' The name must give exactly one match. "K1001" is collected, while
                            ' "K1001_K1002" (two matches) and "K12" (no match) are not.
                            If regex1.Matches(.Name).Count = 1 Then
                                Dim onePCDQDAS As New PCDCommandClass(indexInPP)
                                onePCDQDAS.Add(cmd)
                                PCDMeasurementRoutine.Add(onePCDQDAS)
                            End If
                        End If
                    End With
                End If
            End With
            CollectQDASTraceFields = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Module_CollectCommands  - CollectQDASTraceFields()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function
End Module
End Namespace
