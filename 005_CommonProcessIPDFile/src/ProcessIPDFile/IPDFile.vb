' Reads a comma-separated defaults file line by line and copies its values into eleven PCDLRN
' auto-feature objects supplied by the caller, and offers two helpers that probe and read keys
' under the current user's registry hive. The import works as a small state machine. A VERSION
' line sets a column offset, a NEWOBJECT line names the feature that later lines apply to, and
' each other keyword line is routed first by keyword and then by that current feature to one
' property. Any exception stops the import and shows a warning box, and properties already
' assigned keep their values. The registry helpers do not depend on the import and turn failures
' into False or an empty string.
Imports System.IO
Imports System.Windows
Imports Microsoft.Win32
Imports PCDLRN

Namespace ProcessIPDFile
''' <summary>
''' Holds no parsing state between calls. The current feature and the column offset are locals of
''' ImportTheIPDefaultsFile, so each import starts fresh.
''' </summary>
Public Class IPDFile
    Const ConstClassName As String = "IPDFile"

    Public Property FileInfoLastImportedIPD As FileInfo

    Public Property IPDDefaults As IPDDefaults

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The caller must pass all eleven objects already created. If a line targets a feature whose
    ''' object is Nothing, the property assignment throws, the catch block shows the message, and
    ''' the rest of the file is skipped. If several lines set the same property for the same
    ''' feature, the last one read wins, because every line simply assigns.
    ''' </summary>
    Public Sub ImportTheIPDefaultsFile(ByVal sIPDefault As String, _
                                   ByRef oDefAutoLine As PCDAutoLine, _
                                   ByRef oDefAutoPlane As PCDAutoPlane, _
                                   ByRef oDefAutoCircle As PCDAutoCircle, _
                                   ByRef oDefAutoCylinder As PCDAutoCylinder, _
                                   ByRef oDefAutoRoundSlot As PCDAutoRoundslot, _
                                   ByRef oDefAutoSphere As PCDAutoSphere, _
                                   ByRef oDefAutoSquareSlot As PCDAutoSquareSlot, _
                                   ByRef oDefAutoEdge As PCDAUTOEDGE, _
                                   ByRef oDefAutoSurfacePoint As PCDAUTOSURFACEPOINT, _
                                   ByRef oDefAutoVectorPoint As PCDAUTOVECTORPOINT, _
                                   ByRef oDefAutoPolygon As PCDAUTOPOLYGON)
        Try
            ' Filled only by the first counting pass below. The parsing pass relies on Peek
            ' instead.
            Dim iAnzLines As Integer
            ' Starts empty. Until a NEWOBJECT line appears, no feature case can match, so setting
            ' lines at the top of the file change nothing.
            Dim sActAutoFeature As String = ""
            ' Either 0 or 1. It is added to every value index, so the value column is 5 in the
            ' default layout and 6 once a VERSION 2 line has been read.
            Dim iTR6000 As Integer = 0

            ' FileMode.Open requires the file to exist. A missing path throws here and lands in
            ' the catch block, so the caller sees a warning box and no exception.
            Dim iFile As FileStream = New FileStream(sIPDefault, FileMode.Open, FileAccess.Read)
            Dim sReader As StreamReader = New StreamReader(iFile)
            ' The first pass only counts lines. ReadLine returns Nothing at end of stream, which
            ' ends the loop.
            Do While Not IsNothing(sReader.ReadLine())
                iAnzLines = iAnzLines + 1
            Loop

            sReader.Close()
            iFile.Close()

            ' The file is reopened so the parsing pass starts again at the first line. The first
            ' reader has already consumed the stream to its end.
            iFile = New FileStream(sIPDefault, FileMode.Open, FileAccess.Read)
            sReader = New StreamReader(iFile)

            Dim iCount As Integer = 0
            Dim sTxt As String
            Dim lTxt() As String
            Dim sKeyword As String

            ' Peek returns -1 at end of stream, so a blank final line is still read and split. Its
            ' keyword is empty, so it matches no case.
            While sReader.Peek() <> -1
                iCount = iCount + 1
                sTxt = sReader.ReadLine()
                ' Echoes each raw line to the console before parsing, which gives a trace of how
                ' far the import got if a later line throws.
                Console.WriteLine(sTxt)
                ' Fields are split on every comma with no quoting and no trimming. The keyword in
                ' column 0 must therefore match a case label exactly, and a value containing a
                ' comma would move the later columns.
                lTxt = sTxt.Split(",")
                sKeyword = lTxt(0)
                Select Case sKeyword
                    Case "VERSION"
                        ' Only the value 2 moves the value column. Any other number leaves the
                        ' offset at 0. Non-numeric text makes CInt throw, which ends the import.
                        ' The offset applies only to lines after this one, so the VERSION line
                        ' must come before the settings it affects.
                        If CInt(lTxt(1)) = 2 Then iTR6000 = 1
                    Case "NEWOBJECT"
                        ' Column 1 names the feature, and that name stays current for every
                        ' following line until the next NEWOBJECT. A name that matches none of the
                        ' inner cases makes later keyword lines fall through without effect.
                        sActAutoFeature = lTxt(1)
                    Case "DISPLAY_HITS"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Integer-typed settings store the file value plus one. For
                                ' example, the line DISPLAY_HITS,a,b,c,d,0 in the default layout
                                ' reads column 5 = "0" and stores 1. After VERSION 2 the same line
                                ' would need a sixth field, because column 6 is read instead. A
                                ' line with too few fields throws an index exception and ends the
                                ' import.
                                oDefAutoLine.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Display_Hits = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "SHOW_DETAILS"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Unlike DISPLAY_HITS, this keyword also covers the edge,
                                ' surface-point and vector-point objects. Each keyword has its own
                                ' list of features that accept it.
                                oDefAutoLine.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_VECTOR_FEATURE"
                                oDefAutoVectorPoint.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Show_Details = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "DISPLAY_ADVANCED_PARAMETERS"
                        Select Case sActAutoFeature
                            Case "LASER_CYLINDER_FEATURE", "LASER_SLOT_SQUARE_FEATURE", "LASER_SLOT_ROUND_FEATURE", _
                                 "LASER_SPHERE_FEATURE", "LASER_SURFACE_POINT_FEATURE", "LASER_EDGE_POINT_FEATURE"

                        End Select
                    Case "COORD_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Follows the same plus-one rule. A file value of 2 is stored as
                                ' 3.
                                oDefAutoLine.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_VECTOR_FEATURE"
                                oDefAutoVectorPoint.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Coord_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "SNAP_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_SURFACE_FEATURE"
                                ' Only the two point features accept SNAP_TYPE. The same keyword
                                ' under any other current feature is ignored.
                                oDefAutoSurfacePoint.Snap_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_VECTOR_FEATURE"
                                oDefAutoVectorPoint.Snap_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "DISPLAY_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Display_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "MEASURE_ORDER_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Measure_Order_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "SLOT_MIN_MAX_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Slot_MinMax_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "THEOBF_TYPE"
                        ' Applied only when the value column (column 5, or 6 after VERSION 2) reads
                        ' exactly "1"; otherwise the line is ignored for every feature.
                        If lTxt(5 + iTR6000) = "1" Then
                            Select Case sActAutoFeature
                                Case "AUTO_CYLINDER"
                                    ' Because the surrounding check admits only the text "1", this
                                    ' assignment always stores 2.
                                    oDefAutoCylinder.TheoBF_Type = CInt(lTxt(5 + iTR6000)) + 1
                            End Select
                        End If
                    Case "BOUND_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' BOUND_TYPE is accepted only while the current feature is
                                ' AUTO_LINE.
                                oDefAutoLine.Bound_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "FINDHOLE_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                ' The FINDHOLE_TYPE keyword is stored in the property named
                                ' FoundHole_Type on five of the features.
                                oDefAutoCircle.FoundHole_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.FoundHole_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.FoundHole_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.FoundHole_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.FoundHole_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "CIRC_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Circ_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Circ_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Circ_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "BF_MATH_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.BF_Math_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.BF_Math_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.BF_Math_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "MOVE_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                oDefAutoLine.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_VECTOR_FEATURE"
                                oDefAutoVectorPoint.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Move_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "F_AUTOMOVE"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Real-valued settings such as F_AUTOMOVE are stored as parsed,
                                ' with no plus-one shift. CDbl parses by the current culture, and
                                ' a decimal comma cannot appear because commas already split the
                                ' fields.
                                oDefAutoLine.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_PLANE"
                                oDefAutoPlane.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_VECTOR_FEATURE"
                                oDefAutoVectorPoint.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.F_AutoMove = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "READPOS_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.ReadPos_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.ReadPos_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.ReadPos_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.ReadPos_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.ReadPos_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "USEPIN_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.UsePin_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.UsePin_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.UsePin_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "N_HITS"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Count settings are stored as read, with no shift. A file value
                                ' of 8 sets N_Hits to 8.
                                oDefAutoLine.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_PLANE"
                                oDefAutoPlane.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.N_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.N_Hits = CInt(lTxt(5 + iTR6000))
                        End Select
                    Case "N_ROWS"
                        Select Case sActAutoFeature
                            Case "AUTO_PLANE"
                                ' N_ROWS applies only to the plane, cylinder and sphere objects.
                                oDefAutoPlane.N_Rows = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.N_Rows = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.N_Rows = CInt(lTxt(5 + iTR6000))
                        End Select
                    Case "INIT_HITS"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                ' INIT_HITS and PERM_HITS below are plain counts, stored without
                                ' the plus-one shift.
                                oDefAutoCircle.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Init_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Init_Hits = CInt(lTxt(5 + iTR6000))
                        End Select
                    Case "PERM_HITS"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Perm_Hits = CInt(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Perm_Hits = CInt(lTxt(5 + iTR6000))
                        End Select
                    Case "MEAS_ANGLE"
                        Select Case sActAutoFeature
                            Case "AUTO_ROUND_SLOT"
                                ' The raw text of the value column is assigned with no explicit
                                ' conversion. Visual Basic converts it implicitly to the
                                ' property's type, and text it cannot convert throws and ends the
                                ' import.
                                oDefAutoRoundSlot.Meas_Angle = lTxt(5 + iTR6000)
                        End Select
                    Case "AUTO_ONERROR_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                ' Follows the plus-one rule. A file value of 0 is stored as 1.
                                oDefAutoCircle.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Auto_Onerror_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "THICKNESS_TYPE"
                        ' Column 1 selects which thickness a line describes. The values "1=1" and
                        ' "0=1" both set the general Thickness_Type, while "2=1" is handled by the
                        ' ElseIf below. Any other text in column 1 causes the line to be ignored.
                        If lTxt(1) = "1=1" Or lTxt(1) = "0=1" Then
                            Select Case sActAutoFeature
                                Case "AUTO_LINE"
                                    oDefAutoLine.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_PLANE"
                                    oDefAutoPlane.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_CIRCLE"
                                    oDefAutoCircle.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_CYLINDER"
                                    oDefAutoCylinder.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_EDGE_FEATURE"
                                    oDefAutoEdge.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_SPHERE"
                                    oDefAutoSphere.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_SQUARE_SLOT"
                                    oDefAutoSquareSlot.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_ROUND_SLOT"
                                    oDefAutoRoundSlot.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_SURFACE_FEATURE"
                                    oDefAutoSurfacePoint.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_VECTOR_FEATURE"
                                    oDefAutoVectorPoint.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_POLYGON"
                                    oDefAutoPolygon.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                            End Select
                        ElseIf lTxt(1) = "2=1" Then
                            ' For the edge feature, the "2=1" variant goes to EdgeThickness_type
                            ' rather than Thickness_Type. For the round slot it writes
                            ' Thickness_Type again, so whichever of its thickness lines comes last
                            ' in the file decides the value.
                            Select Case sActAutoFeature
                                Case "AUTO_EDGE_FEATURE"
                                    oDefAutoEdge.EdgeThickness_type = CInt(lTxt(5 + iTR6000)) + 1
                                Case "AUTO_ROUND_SLOT"
                                    oDefAutoRoundSlot.Thickness_Type = CInt(lTxt(5 + iTR6000)) + 1
                            End Select
                        End If
                    Case "F_THICKNESS"
                        ' This uses the same column-1 selector as THICKNESS_TYPE, but stores a
                        ' real value without the plus-one shift.
                        If lTxt(1) = "1=1" Or lTxt(1) = "0=1" Then
                            Select Case sActAutoFeature
                                Case "AUTO_LINE"
                                    oDefAutoLine.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_PLANE"
                                    oDefAutoPlane.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_CIRCLE"
                                    oDefAutoCircle.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_CYLINDER"
                                    oDefAutoCylinder.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_EDGE_FEATURE"
                                    oDefAutoEdge.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_ROUND_SLOT"
                                    oDefAutoRoundSlot.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_SPHERE"
                                    oDefAutoSphere.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_SQUARE_SLOT"
                                    oDefAutoSquareSlot.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_SURFACE_FEATURE"
                                    oDefAutoSurfacePoint.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_VECTOR_FEATURE"
                                    oDefAutoVectorPoint.F_Thickness = CDbl(lTxt(5 + iTR6000))
                                Case "AUTO_POLYGON"
                                    oDefAutoPolygon.F_Thickness = CDbl(lTxt(5 + iTR6000))
                            End Select
                        ElseIf lTxt(1) = "2=1" Then
                            Select Case sActAutoFeature
                                Case "AUTO_EDGE_FEATURE"
                                    ' The second-thickness variant exists only for the edge
                                    ' feature here. Under "2=1", every other feature ignores
                                    ' F_THICKNESS.
                                    oDefAutoEdge.F_EdgeThickness = CDbl(lTxt(5 + iTR6000))
                            End Select
                        End If
                    Case "THICKNESS_TYPE_EDGE"
                        Select Case sActAutoFeature
                            Case "AUTO_EDGE_FEATURE"
                                ' Here the one is added to the field text before CInt converts it.
                                ' Visual Basic adds a numeric string and an integer as numbers, so
                                ' "3" yields 4, the same result as the other plus-one lines give
                                ' for whole numbers.
                                oDefAutoEdge.EdgeThickness_type = CInt(lTxt(5 + iTR6000) + 1)
                        End Select
                    Case "F_THICKNESS_EDGE"
                        Select Case sActAutoFeature
                            Case "AUTO_EDGE_FEATURE"
                                ' This sets the same property as the F_THICKNESS "2=1" branch, so
                                ' whichever of the two lines comes later wins.
                                oDefAutoEdge.F_EdgeThickness = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "F_SPACER"
                        Select Case sActAutoFeature
                            Case "AUTO_PLANE"
                                ' F_SPACER is stored as a real value with no shift. The line and
                                ' vector-point objects are not in this list, so the keyword leaves
                                ' them untouched.
                                oDefAutoPlane.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.F_Spacer = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.F_Spacer = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "F_PITCH"
                        Select Case sActAutoFeature
                            Case "AUTO_CIRCLE"
                                ' F_PITCH applies only to the circle, cylinder and polygon
                                ' objects.
                                oDefAutoCircle.F_Pitch = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.F_Pitch = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.F_Pitch = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "F_DEPTH"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' Depth is stored as a real value. The plane, sphere and point
                                ' objects do not accept it.
                                oDefAutoLine.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.F_Depth = CDbl(lTxt(5 + iTR6000))
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.F_Depth = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "F_INDENT"
                        Select Case sActAutoFeature
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.F_Indent = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "F_CORNER_RADIUS"
                        Select Case sActAutoFeature
                            Case "AUTO_SQUARE_SLOT"
                                ' F_CORNER_RADIUS is accepted only by the square-slot object.
                                oDefAutoSquareSlot.F_Corner_Radius = CDbl(lTxt(5 + iTR6000))
                        End Select
                    Case "PATTERN_TYPE"
                        Select Case sActAutoFeature
                            Case "AUTO_PLANE"
                                ' PATTERN_TYPE follows the plus-one rule and applies only to the
                                ' plane object.
                                oDefAutoPlane.Pattern_Type = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                    Case "START_ANG"
                        Select Case sActAutoFeature
                            Case "AUTO_SPHERE"
                                ' For the sphere, column 1 chooses between the first and second
                                ' start angle. Any selector other than "1=1" or "2=1" leaves both
                                ' unchanged.
                                Select Case lTxt(1)
                                    Case "1=1"
                                        oDefAutoSphere.Start_Ang = CDbl(lTxt(5 + iTR6000))
                                    Case "2=1"
                                        oDefAutoSphere.Start_Ang2 = CDbl(lTxt(5 + iTR6000))
                                End Select
                        End Select
                    Case "END_ANG"
                        Select Case sActAutoFeature
                            Case "AUTO_SPHERE"
                                ' This is the same selector scheme as START_ANG, here choosing
                                ' End_Ang or End_Ang2.
                                Select Case lTxt(1)
                                    Case "1=1"
                                        oDefAutoSphere.End_Ang = CDbl(lTxt(5 + iTR6000))
                                    Case "2=1"
                                        oDefAutoSphere.End_Ang2 = CDbl(lTxt(5 + iTR6000))
                                End Select
                        End Select
                    Case "VOID_DETECT"
                        Select Case sActAutoFeature
                            Case "AUTO_LINE"
                                ' VOID_DETECT follows the plus-one rule for every feature that
                                ' accepts it. The vector-point object is not in this list.
                                oDefAutoLine.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_PLANE"
                                oDefAutoPlane.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CIRCLE"
                                oDefAutoCircle.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_CYLINDER"
                                oDefAutoCylinder.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_EDGE_FEATURE"
                                oDefAutoEdge.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_ROUND_SLOT"
                                oDefAutoRoundSlot.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SPHERE"
                                oDefAutoSphere.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SQUARE_SLOT"
                                oDefAutoSquareSlot.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_SURFACE_FEATURE"
                                oDefAutoSurfacePoint.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                            Case "AUTO_POLYGON"
                                oDefAutoPolygon.Void_Detect = CInt(lTxt(5 + iTR6000)) + 1
                        End Select
                End Select
            End While
            ' These closes run only when the loop reaches end of file. If an exception jumps to
            ' the catch block, they are skipped.
            sReader.Close()
            iFile.Close()
        Catch ex As Exception
            ' The title is the entry assembly's name followed by a fixed label. If
            ' GetEntryAssembly returns Nothing, the null-conditional yields Nothing and the title
            ' becomes just the line breaks and the label.
            MessageBox.Show(ex.Message, Reflection.Assembly.GetEntryAssembly?.GetName.Name & vbCrLf & vbCrLf & "subImportTheIPDefaultsFile", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the subkey under HKEY_CURRENT_USER can be opened with write access.
    ''' OpenSubKey returns Nothing for a missing key, so the Close call throws and the catch block
    ''' turns that into False, just as it does for an access failure.
    ''' </summary>
    Public Function IsKey(sKey As String) As Boolean
        Dim regHive As RegistryKey = Registry.CurrentUser
        Try
            ' Close is called right away because the opened handle is needed only to prove that
            ' the key exists.
            regHive.OpenSubKey(sKey, True).Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one named value from a subkey of HKEY_CURRENT_USER and returns it as text. A missing
    ''' key gives a Nothing RegistryKey, and a missing value gives a Nothing from GetValue. In both
    ''' cases the member call throws, so every failure, including denied write access, comes back as
    ''' an empty string.
    ''' </summary>
    Public Function ReadValue(sKey As String, sEntry As String) As String
        Dim regHive As RegistryKey = Registry.CurrentUser
        Dim rKey As RegistryKey
        Try
            ' The key is opened with write access even though it is only read, so a key the user
            ' can read but not write also produces the empty-string result.
            rKey = regHive.OpenSubKey(sKey, True)
            Return rKey.GetValue(sEntry).ToString
        Catch
            Return ""
        End Try
    End Function

End Class
End Namespace
