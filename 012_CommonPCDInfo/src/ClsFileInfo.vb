''' <summary>
''' Wraps a FileInfo for one path. A null or empty path leaves FI as Nothing silently; a path that
''' FileInfo rejects also leaves it Nothing, after showing a warning box.
''' </summary>
Public Class ClsFileInfo

#Region " Properties "

    Public Property FI As System.IO.FileInfo

#End Region

#Region " Constructor "

    Public Sub New(ByVal sfilename As String)
        Const cS_ProcName As String = "ClsFileInfo"
        Dim sMethodName As String = String.Format("{0} - Sub New()", cS_ProcName)
        Try
            ' Callers must test FI for Nothing, since this early return skips creating it.
            If String.IsNullOrEmpty(sfilename) Then Return

            FI = New System.IO.FileInfo(sfilename)
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, sMethodName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
    End Sub

#End Region

End Class
