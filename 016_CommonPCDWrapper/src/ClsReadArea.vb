''' <summary>
''' Diese Hilfsklasse dient dazu, die grösse der jeweiligen Threadinstanzen zu bestimmen
''' </summary>
''' <remarks></remarks>
Public Class ClsReadArea
    Public Property ThreadIndex As Integer
    Public Property StartIndex As Integer
    Public Property EndIndex As Integer

#Region "Constructors"
    Public Sub New(ByVal _ThreadIndex As Integer, ByVal _StartIndex As Integer, ByVal _EndIndex As Integer)
        Me.ThreadIndex = _ThreadIndex
        Me.StartIndex = _StartIndex
        Me.EndIndex = _EndIndex
    End Sub
#End Region
#Region "Statics"
    ''' <summary>
    ''' Splits items 1 to _ItemsCounter into at most _OutThreadsCount contiguous, 1-based ranges and
    ''' writes back the number actually created. For example, 10 items with 3 threads give
    ''' SegmentSize 3 and the ranges 1-3, 4-6 and 7-10.
    ''' </summary>
    Public Shared Function CreateReadAreas(ByVal _ItemsCounter As Integer, ByRef _OutThreadsCount As Integer) As List(Of ClsReadArea)
        Dim ReadAreasList As New List(Of ClsReadArea)
        Dim ReadAreas As Integer = 1
        ' With fewer items than threads, each range holds one item. Zero items give a single range
        ' from 1 to 0, which covers nothing.
        If _ItemsCounter <> 0 Then ReadAreas = IIf(_ItemsCounter < _OutThreadsCount, _ItemsCounter, _OutThreadsCount)
        Dim SegmentSize As Integer = _ItemsCounter \ ReadAreas

        For Index = 1 To ReadAreas
            Dim StartIndex As Integer = (((Index - 1) * SegmentSize) + 1)
            Dim EndIndex As Integer = StartIndex + SegmentSize - 1
            If Index = ReadAreas Then
                EndIndex = _ItemsCounter 'Stellt sicher, dass die Rest Variablen auch erfasst werden bzw. alle Variablen erfasst werden. Das wäre bei 
                'unserer Berechnerquasi Division mit Rest nicht der Fall. 
            End If
            Dim ReadArea As New ClsReadArea(Index, StartIndex, EndIndex)
            ReadAreasList.Add(ReadArea)
        Next Index
        _OutThreadsCount = ReadAreas
        Return ReadAreasList
    End Function
#End Region
#Region "Overrides"
    Public Overrides Function ToString() As String
        Return String.Format("T={0} S={1} E={2}", Me.ThreadIndex, Me.StartIndex, Me.EndIndex)
    End Function
#End Region
End Class
