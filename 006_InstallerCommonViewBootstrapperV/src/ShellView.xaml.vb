' The constructor copies the application's merged resource dictionaries into this window so shared
' styles resolve, and OnSourceInitialized replaces the window's big and small icons with the
' AppWindowIcon resource. Pressing the left mouse button on the window drags it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Interop
Imports System.Windows.Media.Imaging
Imports System.Windows.Resources

Public Class ShellView

    <DllImport("user32.dll", EntryPoint:="SendMessage", SetLastError:=True)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr,
                                        ByVal msg As Integer,
                                        ByVal wParam As IntPtr,
                                        ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' WM_SETICON takes the icon size in wParam (ICON_BIG or ICON_SMALL) and the icon handle in
    ''' lParam.
    ''' </summary>
    Private Const WM_SETICON As Integer = &H80

    Private Const ICON_SMALL As Integer = 0
    Private Const ICON_BIG As Integer = 1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        If Application.Current IsNot Nothing Then
            Dim mergedDict As ResourceDictionary
            For Each mergedDict In Application.Current.Resources.MergedDictionaries
                Resources.MergedDictionaries.Add(mergedDict)
            Next
        End If
    End Sub

    Protected Overrides Sub OnSourceInitialized(ByVal e As EventArgs)
        MyBase.OnSourceInitialized(e)
        ' OnSourceInitialized runs after the window handle is created, so WindowInteropHelper
        ' returns a usable handle here; any failure in this block leaves the default icon.
        Try
            Dim bmpImg As BitmapImage = TryCast(System.Windows.Application.Current?.Resources("AppWindowIcon"), BitmapImage)
            If bmpImg Is Nothing Then
                Exit Sub
            End If
            Dim resInfo As StreamResourceInfo = Application.GetResourceStream(bmpImg.UriSource)
            If resInfo Is Nothing Then
                Exit Sub
            End If
            Using stmIcon As Stream = resInfo.Stream
                Dim icoApp As New System.Drawing.Icon(stmIcon)
                Dim hwnd As IntPtr = New WindowInteropHelper(Me).Handle
                SendMessage(hwnd, WM_SETICON, New IntPtr(ICON_BIG), icoApp.Handle)
                SendMessage(hwnd, WM_SETICON, New IntPtr(ICON_SMALL), icoApp.Handle)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' DragMove throws unless the left button is down, hence the pressed check.
        If e.ButtonState = MouseButtonState.Pressed Then
            DragMove()
        End If
    End Sub
End Class
