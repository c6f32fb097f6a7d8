' Builds PCDLRN DMIS matrices from a primary direction, a secondary direction and an offset, and
' provides the two vector helpers this needs. The vector overload passes its components to the
' nine-double overload and returns that overload's matrix. The nine-double overload sends the
' primary to the machine axis of its largest component and flips signs so that component is
' positive. The secondary then picks one of the two remaining axes the same way, and
' VectorCrossProduct and VectorNormalize rebuild the other two axes into a right-handed set.
' Exceptions are shown in a warning message box and not rethrown.
Option Explicit On 
Option Strict On
Imports System.Math
Imports System.Windows
Imports SOLLETIX = Common.Math.SOLLETIX

''' <summary>
''' Provides methods to create a DMIS Matrix for allignments
''' </summary>
''' <remarks>DMIS Alignments are a A mathematically bad calculated !!!</remarks>
Public Structure Alignments

    ''' <summary>
    ''' Allignments only PCDLRN
    ''' </summary>
    Public Class PCDAlignments


        ''' <summary>
        ''' Creates Transformation Matrix for the alignment vectors vSecondary and vPrimary which are aligned with the offset pOffset
        ''' </summary>
        Public Shared Function CreateTransformation(ByVal vSecondary As SOLLETIX.Vektor3, ByVal vPrimary As SOLLETIX.Vektor3, ByVal pOffset As SOLLETIX.Point) As PCDLRN.DmisMatrix

            Dim strProcName As String = String.Empty
            CreateTransformation = Nothing
            Try

                strProcName = String.Format("{0} - {1}()", "CreateTransformation", "PCDAlignments")

                CreateTransformation = CType(CreateObject("PCDLRN.DMISMATRIX"), PCDLRN.DmisMatrix)


                ' The tertiary axis is primary × secondary, which gives a right-handed X, Y, Z set
                ' only when the two inputs are perpendicular unit vectors; this overload does not
                ' normalize the inputs or make them perpendicular.
                Dim TertiaryAxis As SOLLETIX.Vektor3 = SOLLETIX.Structures.Vektor3.Cross(vPrimary, vSecondary)

                CreateTransformation.PrimaryAxis = vPrimary.ToPCDPointData()
                CreateTransformation.SecondaryAxis = vSecondary.ToPCDPointData()
                CreateTransformation.TertiaryAxis = TertiaryAxis.ToPCDPointData()

                CreateTransformation.Offset = pOffset.ToPCDPointData()

                ' Using the function name with arguments calls the nine-double overload, which
                ' takes the secondary components first. Its matrix is what the caller receives, so
                ' the axes assigned just above are returned only if an exception reaches this
                ' method's Catch.
                Return CreateTransformation(vSecondary.I, vSecondary.J, vSecondary.K _
                                     , vPrimary.I, vPrimary.J, vPrimary.K _
                                     , pOffset.X, pOffset.Y, pOffset.Z)

            Catch ex As Exception
                MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)


            End Try
            Return CreateTransformation
        End Function
        ''' <summary>
        ''' Creates Transformation Matrix for the alignment vectors vSecondary and vPrimary which are aligned with the offset pOffset
        ''' </summary>
        Public Shared Function CreateTransformation(ByVal dSecondAxisI As Double, ByVal dSecondAxisJ As Double, ByVal dSecondAxisK As Double, ByVal dFirstAxisI As Double, ByVal dFirstAxisJ As Double, ByVal dFirstAxisK As Double, ByVal dOffsetX As Double, ByVal dOffsetY As Double, ByVal dOffsetZ As Double) As PCDLRN.DmisMatrix

            Dim strProcName As String = String.Empty

            CreateTransformation = Nothing
            Try

                strProcName = String.Format("{0} - {1}()", "CreateTransformation", "PCDAlignments")

                ' DMISMTX is the result on success; the second object held in CreateTransformation
                ' is returned only when an exception occurs after it was created, and it then
                ' holds none of the computed axes.
                Dim DMISMTX As PCDLRN.DmisMatrix = CType(CreateObject("PCDLRN.DMISMATRIX"), PCDLRN.DmisMatrix)
                CreateTransformation = CType(CreateObject("PCDLRN.DMISMATRIX"), PCDLRN.DmisMatrix)
                Dim FirstAxis As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
                Dim SecondAxis As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
                Dim ThirdAxis As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
                Dim ZeroVector As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)

                ZeroVector.IJK(dOffsetX, dOffsetY, dOffsetZ)

                If (System.Math.Abs(dFirstAxisI) >= System.Math.Abs(dFirstAxisJ) And System.Math.Abs(dFirstAxisI) >= System.Math.Abs(dFirstAxisK)) Then
                    'X Achse
                    If (dFirstAxisI < 0) Then
                        ' Reversing the whole vector keeps its line but makes the dominant
                        ' component positive, e.g. (-0.9, 0.1, 0) becomes (0.9, -0.1, 0); the
                        ' primary keeps its input length because it is never normalized.
                        dFirstAxisI = -dFirstAxisI
                        dFirstAxisJ = -dFirstAxisJ
                        dFirstAxisK = -dFirstAxisK
                    End If
                    FirstAxis.IJK(dFirstAxisI, dFirstAxisJ, dFirstAxisK)

                    ' With X taken, the secondary chooses between Y and Z by comparing only its J
                    ' and K components, with ties going to Y.
                    If (System.Math.Abs(dSecondAxisJ) >= System.Math.Abs(dSecondAxisK)) Then
                        'Y Achse
                        If (dSecondAxisJ < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        SecondAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)

                        ' Z = X × Y and then Y = Z × X keeps the primary exactly and replaces the
                        ' secondary by its part perpendicular to it. A secondary parallel to the
                        ' primary gives a zero cross product, VectorNormalize leaves it zero, and
                        ' both derived axes end up zero.
                        VectorCrossProduct(FirstAxis, SecondAxis, ThirdAxis)

                        VectorNormalize(ThirdAxis)

                        VectorCrossProduct(ThirdAxis, FirstAxis, SecondAxis)

                        VectorNormalize(SecondAxis)

                    Else
                        'Z Achse
                        If (dSecondAxisK < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        ' Here the secondary is only a hint for Z: Y = Z × X is built first, and Z
                        ' is then rebuilt as X × Y so it becomes exactly perpendicular to the
                        ' primary.
                        ThirdAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)
                        VectorCrossProduct(ThirdAxis, FirstAxis, SecondAxis)

                        VectorNormalize(SecondAxis)

                        VectorCrossProduct(FirstAxis, SecondAxis, ThirdAxis)

                        VectorNormalize(ThirdAxis)

                    End If
                ElseIf (System.Math.Abs(dFirstAxisJ) > System.Math.Abs(dFirstAxisI) And System.Math.Abs(dFirstAxisJ) >= System.Math.Abs(dFirstAxisK)) Then
                    'Y Achse

                    If (dFirstAxisJ < 0) Then
                        dFirstAxisI = -dFirstAxisI
                        dFirstAxisJ = -dFirstAxisJ
                        dFirstAxisK = -dFirstAxisK
                    End If
                    ' The matrix slots always receive the X-like, Y-like and Z-like axes, so a
                    ' Y-dominant primary ends up in SecondaryAxis, not PrimaryAxis.
                    SecondAxis.IJK(dFirstAxisI, dFirstAxisJ, dFirstAxisK)

                    If (System.Math.Abs(dSecondAxisI) >= System.Math.Abs(dSecondAxisK)) Then
                        'X Achse
                        If (dSecondAxisI < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        FirstAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)
                        VectorCrossProduct(FirstAxis, SecondAxis, ThirdAxis)

                        VectorNormalize(ThirdAxis)

                        VectorCrossProduct(SecondAxis, ThirdAxis, FirstAxis)

                        VectorNormalize(FirstAxis)

                    Else
                        'Z Achse

                        If (dSecondAxisK < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        ThirdAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)
                        VectorCrossProduct(SecondAxis, ThirdAxis, FirstAxis)

                        VectorNormalize(FirstAxis)

                        VectorCrossProduct(FirstAxis, SecondAxis, ThirdAxis)

                        VectorNormalize(ThirdAxis)

                    End If

                Else
                    'Z Achse

                    If (dFirstAxisK < 0) Then
                        dFirstAxisI = -dFirstAxisI
                        dFirstAxisJ = -dFirstAxisJ
                        dFirstAxisK = -dFirstAxisK
                    End If
                    ' Example: primary (0, 0, -1) is flipped to (0, 0, 1) as Z; secondary (0, -1,
                    ' 0) has |I| = 0 < |J| = 1, so it takes the Y branch and flips to (0, 1, 0),
                    ' then X = Y × Z = (1, 0, 0) and Y = Z × X = (0, 1, 0).
                    ThirdAxis.IJK(dFirstAxisI, dFirstAxisJ, dFirstAxisK)

                    If (System.Math.Abs(dSecondAxisI) >= System.Math.Abs(dSecondAxisJ)) Then
                        'X Achse
                        If (dSecondAxisI < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        FirstAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)

                        VectorCrossProduct(ThirdAxis, FirstAxis, SecondAxis)

                        VectorNormalize(SecondAxis)

                        VectorCrossProduct(SecondAxis, ThirdAxis, FirstAxis)

                        VectorNormalize(FirstAxis)

                    Else
                        'Y Achse
                        If (dSecondAxisJ < 0) Then
                            dSecondAxisI = -dSecondAxisI
                            dSecondAxisJ = -dSecondAxisJ
                            dSecondAxisK = -dSecondAxisK
                        End If
                        SecondAxis.IJK(dSecondAxisI, dSecondAxisJ, dSecondAxisK)
                        VectorCrossProduct(SecondAxis, ThirdAxis, FirstAxis)

                        VectorNormalize(FirstAxis)

                        VectorCrossProduct(ThirdAxis, FirstAxis, SecondAxis)

                        VectorNormalize(SecondAxis)

                    End If
                End If
                DMISMTX.PrimaryAxis = FirstAxis
                DMISMTX.SecondaryAxis = SecondAxis
                DMISMTX.TertiaryAxis = ThirdAxis
                DMISMTX.Offset = ZeroVector

                Return DMISMTX

            Catch ex As Exception
                MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)

            End Try
            Return CreateTransformation

        End Function
        ''' <summary>
        ''' Normalizes a vector and returns length
        ''' </summary>
        Public Shared Function VectorNormalize(ByRef A As PCDLRN.PointData) As Double


            ' The length is taken before any change; a zero vector is left as it is and 0 is
            ' returned, which avoids a division by zero but yields no unit vector.
            Dim z As Double = System.Math.Sqrt(A.I * A.I + A.J * A.J + A.K * A.K)
            If (z > 0) Then
                A.I = A.I / z
                A.J = A.J / z
                A.K = A.K / z
            End If
            ' The returned value is the original length, e.g. (3, 0, 4) becomes (0.6, 0, 0.8) and
            ' 5 is returned.
            VectorNormalize = z
        End Function

        ''' <summary>
        ''' Creates the cross-product of two given vectors and returns it
        ''' </summary>
        Public Shared Sub VectorCrossProduct(ByRef A As PCDLRN.PointData, ByRef B As PCDLRN.PointData, ByRef C As PCDLRN.PointData)


            Dim strProcName As String = String.Empty


            Try

                strProcName = String.Format("{0} - {1}()", "CreateTransformation", "VectorCrossProduct")

                ' The result goes into the temporary D first, so C may be the same object as A or
                ' B without an input being overwritten halfway through; for example (1, 0, 0) ×
                ' (0, 1, 0) gives (0, 0, 1).
                Dim D As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)

                D.I = A.J * B.K - B.J * A.K
                D.J = A.K * B.I - B.K * A.I
                D.K = A.I * B.J - B.I * A.J

                C.I = D.I
                C.J = D.J
                C.K = D.K

            Catch ex As Exception
                ' The exception is shown and not rethrown, so the caller continues with whatever C
                ' holds at that point.
                MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)

            End Try

        End Sub

    End Class

End Structure
