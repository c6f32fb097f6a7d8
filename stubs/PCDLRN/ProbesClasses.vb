' Stand-in for the measuring software's COM automation library (PCDLRN): the probes of a part
' program and their tips, in memory (no probe files are read). A probe exists once Probes.Add
' named it; tips are added by their A/B angles and keep the values set on them.
' Members not written here are in the matching *.Members.vb files.
Namespace PCDLRN

    Partial Public Class ProbesClass
        Implements Probes

        Private ReadOnly _program As PartProgramClass
        Private ReadOnly _list As New List(Of ProbeClass)

        Friend Sub New(program As PartProgramClass)
            _program = program
        End Sub

        Public ReadOnly Property Parent As PartProgram Implements IProbes.Parent
            Get
                Return _program
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements IProbes.Application
            Get
                Return _program.AppObject
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IProbes.Count
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Shows (True) or closes the probe dialog; the stand-in only keeps the state.</summary>
        Public Property Visible As Boolean Implements IProbes.Visible

        Public Function Add(FileName As String) As Boolean Implements IProbes.Add
            If Item(FileName) Is Nothing Then _list.Add(New ProbeClass(Me, FileName))
            Return True
        End Function

        ''' <summary>1-based index, or the probe's file name or name (any case); Nothing when absent.</summary>
        Public Function Item(Num As Object) As Probe Implements IProbes.Item, IProbes._Item
            If TypeOf Num Is String Then
                Return _list.Find(Function(p) String.Equals(p.FullName, CStr(Num), StringComparison.OrdinalIgnoreCase) OrElse
                                              String.Equals(p.Name, CStr(Num), StringComparison.OrdinalIgnoreCase))
            End If
            Dim i As Integer = CInt(Num)
            If i < 1 OrElse i > _list.Count Then Return Nothing
            Return _list(i - 1)
        End Function

        ''' <summary>The in-memory probes hold every change at once: nothing is pending to save or drop.</summary>
        Public Sub SaveChanges() Implements IProbes.SaveChanges
        End Sub

        ''' <summary>See SaveChanges.</summary>
        Public Sub CancelChanges() Implements IProbes.CancelChanges
        End Sub

        Public Sub SaveChangesAndCloseDialog() Implements IProbes.SaveChangesAndCloseDialog
            SaveChanges()
            Visible = False
        End Sub
    End Class

    Partial Public Class ProbeClass
        Implements Probe

        Private ReadOnly _parent As ProbesClass
        Private ReadOnly _tips As TipsClass

        Friend Sub New(parent As ProbesClass, fileName As String)
            _parent = parent
            FullName = fileName
            _tips = New TipsClass(Me)
        End Sub

        Public Property FullName As String Implements IProbe.FullName

        Public ReadOnly Property Name As String Implements IProbe.Name
            Get
                Dim s = If(FullName, "")
                Return s.Substring(s.LastIndexOfAny({"\"c, "/"c}) + 1)
            End Get
        End Property

        Public ReadOnly Property Parent As Probes Implements IProbe.Parent
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements IProbe.Application
            Get
                Return _parent.Application
            End Get
        End Property

        Public ReadOnly Property Tips As Tips Implements IProbe.Tips
            Get
                Return _tips
            End Get
        End Property
    End Class

    Partial Public Class TipsClass
        Implements Tips

        Private ReadOnly _probe As ProbeClass
        Private ReadOnly _list As New List(Of TipClass)

        Friend Sub New(probe As ProbeClass)
            _probe = probe
        End Sub

        Public ReadOnly Property Parent As Probe Implements ITips.Parent
            Get
                Return _probe
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements ITips.Application
            Get
                Return _probe.Application
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements ITips.Count
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>Adds a tip at the A/B angles (ID "T1A{a}B{b}") and returns its 1-based index.</summary>
        Public Function Add(a As Double, b As Double) As Integer Implements ITips.Add
            _list.Add(New TipClass(Me) With {.a = a, .b = b, .ID = $"T1A{a}B{b}", .TipNum = _list.Count + 1})
            Return _list.Count
        End Function

        ''' <summary>1-based index, or the tip ID (any case); Nothing when absent.</summary>
        Public Function Item(Num As Object) As Tip Implements ITips.Item, ITips._Item
            If TypeOf Num Is String Then
                Return _list.Find(Function(t) String.Equals(t.ID, CStr(Num), StringComparison.OrdinalIgnoreCase))
            End If
            Dim i As Integer = CInt(Num)
            If i < 1 OrElse i > _list.Count Then Return Nothing
            Return _list(i - 1)
        End Function

        Public Sub Remove(Num As Integer) Implements ITips.Remove
            _list.RemoveAt(Num - 1)
        End Sub
    End Class

    ''' <summary>A tip: every value is stored as set (settable here also where the interface only reads).</summary>
    Partial Public Class TipClass
        Implements Tip

        Private ReadOnly _tips As TipsClass

        Friend Sub New(tips As TipsClass)
            _tips = tips
        End Sub

        Public ReadOnly Property Parent As Tips Implements ITip.Parent
            Get
                Return _tips
            End Get
        End Property
    End Class

End Namespace
