Imports Microsoft.Win32

Namespace SharedMethods
    Public Class ClsSharedMethods
        ' Default to reasonable number based on CPU cores
        ' e.g. 1000 commands = 4 threads, 10000 commands = 8 threads, 50000 commands = 16 threads
        Shared Function GetOptimalThreadCount(commandsCount As Integer) As Integer

            Dim ThreadCount = 1

            ' Default to reasonable number based on CPU cores
            Dim processorCount = Environment.ProcessorCount

            ' With 8 cores: 500 commands give 4, 5000 give 8, 20000 give 16; the 64 cap applies
            ' from 32 cores. Zero or negative counts take the first branch.
            If commandsCount < 1000 Then
                ' For small command counts, don't use too many threads.
                ThreadCount = Math.Min(4, processorCount)
            ElseIf commandsCount < 10000 Then
                ' For medium command counts, use most cores
                ThreadCount = processorCount
            Else
                ' For large command counts, use ALL cores
                ThreadCount = Math.Min(processorCount * 2, 64) ' Allow over-subscription up to 2x cores
            End If

            Return ThreadCount

        End Function

    End Class
End Namespace
