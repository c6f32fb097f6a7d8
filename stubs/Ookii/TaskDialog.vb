' Stand-in for Ookii.Dialogs.Wpf (TaskDialog, TaskDialogButton and their enums): the native
' task dialog is not available here, so ShowDialog shows a plain WPF MessageBox with the
' nearest standard buttons and returns the matching button of Buttons.
Imports System.Collections.ObjectModel
Imports System.Windows

Namespace Ookii.Dialogs.Wpf

    Public Enum ButtonType
        Custom = 0
        Ok
        Cancel
        Yes
        No
        Close
        Retry
    End Enum

    Public Enum TaskDialogIcon
        None = 0
        Information
        Warning
        [Error]
        Shield
    End Enum

    Public Enum TaskDialogButtonStyle
        Standard = 0
        CommandLinks
    End Enum

    Public Class TaskDialogButton
        Public Sub New()
        End Sub

        Public Property Text As String
        ''' <summary>Command buttons leave it at Custom.</summary>
        Public Property ButtonType As ButtonType = ButtonType.Custom
    End Class

    Public Class TaskDialog
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Property WindowTitle As String
        Public Property MainInstruction As String
        Public Property Content As String
        Public Property ExpandedInformation As String
        Public Property VerificationText As String
        Public Property ExpandedByDefault As Boolean
        Public Property AllowDialogCancellation As Boolean
        Public Property EnableHyperlinks As Boolean
        Public Property IsVerificationChecked As Boolean
        Public Property MainIcon As TaskDialogIcon = TaskDialogIcon.None
        Public Property ButtonStyle As TaskDialogButtonStyle = TaskDialogButtonStyle.Standard
        Public ReadOnly Property Buttons As New Collection(Of TaskDialogButton)

        Public Function ShowDialog() As TaskDialogButton
            Return ShowDialog(Nothing)
        End Function

        ''' <summary>
        ''' Returns the clicked button of Buttons, or Nothing when the box was closed without one.
        ''' </summary>
        Public Function ShowDialog(owner As Window) As TaskDialogButton
            Dim lines As New List(Of String)
            ' Here ExpandedInformation always joins the message text, while the real dialog hides
            ' it behind an expander unless ExpandedByDefault is set.
            For Each s In {MainInstruction, Content, ExpandedInformation}
                If Not String.IsNullOrEmpty(s) Then lines.Add(s)
            Next
            ' Custom buttons become lines of text here, not the clickable buttons the real dialog
            ' shows.
            For Each b In Buttons.Where(Function(x) x.ButtonType = ButtonType.Custom)
                lines.Add(b.Text)
            Next

            Dim image As MessageBoxImage = MessageBoxImage.None
            Select Case MainIcon
                Case TaskDialogIcon.Information
                    image = MessageBoxImage.Information
                ' The real dialog shows a shield icon, but here Shield falls back to the warning
                ' image.
                Case TaskDialogIcon.Warning, TaskDialogIcon.Shield
                    image = MessageBoxImage.Warning
                Case TaskDialogIcon.Error
                    image = MessageBoxImage.Error
            End Select

            Dim boxButtons As MessageBoxButton = MessageBoxButton.OK
            If Find(ButtonType.Yes) IsNot Nothing AndAlso Find(ButtonType.No) IsNot Nothing Then
                boxButtons = If(Find(ButtonType.Cancel) IsNot Nothing, MessageBoxButton.YesNoCancel, MessageBoxButton.YesNo)
            ElseIf Find(ButtonType.Cancel) IsNot Nothing Then
                boxButtons = MessageBoxButton.OKCancel
            End If

            Dim text As String = String.Join(Environment.NewLine, lines)
            Dim answer As MessageBoxResult
            If owner IsNot Nothing Then
                answer = MessageBox.Show(owner, text, WindowTitle, boxButtons, image)
            Else
                answer = MessageBox.Show(text, WindowTitle, boxButtons, image)
            End If

            Select Case answer
                Case MessageBoxResult.Yes
                    Return Find(ButtonType.Yes)
                Case MessageBoxResult.No
                    Return Find(ButtonType.No)
                Case MessageBoxResult.Cancel
                    Return Find(ButtonType.Cancel)
                Case MessageBoxResult.OK
                    ' OK maps to the first Ok, Retry, Close or Custom button, so no single custom
                    ' button can be picked here.
                    Return If(Find(ButtonType.Ok), If(Find(ButtonType.Retry), If(Find(ButtonType.Close), Find(ButtonType.Custom))))
            End Select
            Return Nothing
        End Function

        Private Function Find(type As ButtonType) As TaskDialogButton
            Return Buttons.FirstOrDefault(Function(x) x.ButtonType = type)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Buttons.Clear()
        End Sub

    End Class

End Namespace
