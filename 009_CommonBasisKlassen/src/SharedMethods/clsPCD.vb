Imports System.Runtime.InteropServices
Imports System.Windows

Namespace SharedMethods
	Public Class clsPCD

		''' <summary>
		''' Get, or create and start, the PCDLRN.Application COM object and make it visible.
		''' </summary>
		Public Shared Sub ShowPCDIfNotVisible()

			' Only {0} appears in the format, so the caption is just "clsPCD".
			Dim ConstMethodName As String = String.Format("{0}", "clsPCD", "ShowPCDIfNotVisible")

			Try
				Dim PCD As PCDLRN.IApplication
				Dim App As PCDLRN.Application

				' Start, or connect to, the application registered as "PCDLRN.Application".
				App = TryCast(CreateObject("PCDLRN.Application"), PCDLRN.Application)

				If App IsNot Nothing Then

					PCD = App

					' The release and the forced collections run only when the window was hidden;
					' an already visible instance is not released here.
					If Not PCD.Visible Then

						PCD.Visible = True

						Marshal.ReleaseComObject(App)

						' Notify the CLR that it's okay to delete the RCW from memory.
						' Two calls are required to handle RCW's that are circular
						' references, which combine a v2 RCW with more than 1 object.
						GC.Collect(2)
						GC.WaitForPendingFinalizers()
						GC.Collect(2)
						GC.WaitForPendingFinalizers()

					End If

				End If

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

		End Sub

	End Class


End Namespace
