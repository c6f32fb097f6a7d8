' Point data wrapper that changes only the text form: coordinates print with seven decimals
' instead of the base class's four.
Imports PCDLRN

Public Class ClsPCDVectorData
    Inherits ClsPCDPointDataWrapper

    Public Sub New()

    End Sub

    Public Sub New(X As Double, Y As Double, Z As Double)
        MyBase.New(X, Y, Z)
    End Sub


    Public Sub New(CurData As PCDLRN.PointData)
        MyBase.New(CurData)
    End Sub

    Public Overrides Function ToString() As String
        Const cZahlenformat As String = "F7"
        Dim Myculture As Globalization.CultureInfo

        Myculture = Globalization.CultureInfo.CreateSpecificCulture("en-US")

        ' The en-US culture makes the decimal separator a dot. PadLeft(10) sets a minimum width,
        ' so 0.5 becomes " 0.5000000" while longer values are not cut.
        Return String.Format(Myculture, " {0} {1} {2}", X.ToString(cZahlenformat, Myculture).PadLeft(10),
                                              Y.ToString(cZahlenformat, Myculture).PadLeft(10),
                                              Z.ToString(cZahlenformat, Myculture).PadLeft(10))
    End Function

End Class
