Imports System.Windows
Imports CommunityToolkit.Diagnostics

' <summary>
'  A Collection of ClsUID.
' </summary>
<Serializable()>
Public Class ClsUIDs
  Inherits System.Collections.ObjectModel.Collection(Of ClsUID)

  '  ' <summary>
  '    Removes all commands corresponding tho ClsUIDs from PCD4u
  '  ' </summary>
  '  ' <returns>
  '    True if successful, false otherwise
  '  ' </returns>
  Public Function RemoveCommandsInCollection(Optional _StatusBarMessage As String = Nothing) As Boolean

    Dim strLocationID As String = String.Format("{0} - {1}", "ClsUIDs", "RemoveCommandsInCollection")
    ' Stays False only when an exception leaves the loop.
    RemoveCommandsInCollection = False

    Try

      ' Each entry is looked up again; ones no longer in the program are skipped and do not
      ' change the True result.
      For Each uid As ClsUID In Me
        uid.Remove()
      Next

      Return True

    Catch ex As Exception
      MessageBox.Show(ex.Message, strLocationID, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try

  End Function

End Class
