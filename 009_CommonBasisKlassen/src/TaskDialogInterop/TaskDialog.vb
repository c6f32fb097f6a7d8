Imports Common.BasisKlassen
Imports System.Xml.XPath
Imports Common.CommonEnumerations
Imports System.Security.Permissions
Namespace Global.TaskDialogInterop

#Region "VistaTaskDialog"
    ''' <summary>
    ''' The TaskDialogOptions class holds the options required to customize the appearance
    ''' and behavior of a TaskDialog.
    ''' </summary>
    Public Class TaskDialogOptions
        ''' <summary/>
        Public Sub New()
        End Sub

        ''' <summary>Gets or sets the title of the task dialog.</summary>
        Public Property Title As String = String.Empty

        ''' <summary>Gets or sets the main heading of the task dialog.</summary>
        Public Property MainInstruction As String = String.Empty

        ''' <summary>Gets or sets the content text of the task dialog. This can contain hyperlinks.</summary>
        Public Property Content As String = String.Empty

        ''' <summary>Gets or sets the text of the task dialog's expanded info section.</summary>
        Public Property ExpandedInfo As String = String.Empty

        ''' <summary>Gets or sets the text used for an optional verification checkbox (e.g. "Don't show this message again)".</summary>
        Public Property VerificationText As String = String.Empty

        ''' <summary>Gets or sets the set of predefined task dialog buttons.</summary>
        Public Property CommonButtons As TaskDialogCommonButtons = TaskDialogCommonButtons.OK

        ''' <summary>Gets or sets the main task dialog icon.</summary>
        Public Property MainIcon As VistaTaskDialogIcon = VistaTaskDialogIcon.None

        ''' <summary>Gets or sets the list of custom command buttons.</summary>
        Public Property CommandButtons As String() = Array.Empty(Of String)()

        ''' <summary>Gets or sets the list of custom buttons.</summary>
        Public Property CustomButtons As String() = Array.Empty(Of String)()

        ''' <summary>Gets or sets whether the verification checkbox is checked by default.</summary>
        Public Property VerificationByDefault As Boolean = False

        ''' <summary>Gets or sets the handle of the parent window or null if task dialog has no owner.</summary>
        Public Property Owner As Object = Nothing

        ''' <summary>Gets or sets whether the task dialog can be closed using cancel and the close button in the corner.</summary>
        Public Property AllowDialogCancellation As Boolean = False

        ''' <summary>Gets or sets whether the expanded info section is shown by default.</summary>
        Public Property ExpandedByDefault As Boolean = False

        ''' <summary>Gets or sets the tag of the dialog (deprecated).</summary>
        Public Property CallbackData As Object = Nothing

        ''' <summary>Gets or sets the event handler used to notify the caller about events in the dialog.</summary>
        Public Property Callback As TaskDialogCallback = Nothing

        ''' <summary>Gets or sets the text of the control used to collapse the expanded info section.</summary>
        Public Property ExpandedControlText As String = String.Empty

        ''' <summary>Gets or sets the text of the control used to expand the expanded info section.</summary>
        Public Property CollapsedControlText As String = String.Empty

        ''' <summary>Gets or sets the task dialog's footer text.</summary>
        Public Property FooterText As String = String.Empty

        ''' <summary>Gets or sets the task dialog's footer icon.</summary>
        Public Property FooterIcon As VistaTaskDialogIcon = VistaTaskDialogIcon.None

        ''' <summary>Gets or sets whether hyperlink clicks are allowed.</summary>
        Public Property EnableHyperlinks As Boolean = False

        ''' <summary>Gets or sets whether the progress bar use is enabled.</summary>
        Public Property ShowProgressBar As Boolean = False

        ''' <summary>Gets or sets whether the progress bar uses the marquee style.</summary>
        Public Property ShowMarqueeProgressBar As Boolean = False

        ''' <summary>Gets or sets whether the expanded info section will move to the footer area when expanded.</summary>
        Public Property ExpandToFooter As Boolean = False

    End Class

    ''' <summary>
    ''' The TaskDialogResult class holds information about the result state of the dialog.
    ''' </summary>
    Public Class TaskDialogResult
        ''' <summary/>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Gets or sets the simple result value.
        ''' Simple result values are related to the common task dialog buttons.
        ''' This value is None if a custom command button is used.
        ''' </summary>
        Public Property Result As TaskDialogSimpleResult = TaskDialogSimpleResult.None

        ''' <summary>Gets or sets the verification checkbox state.</summary>
        Public Property VerificationChecked As Boolean = False

        ''' <summary>
        ''' Gets or sets the custom command button result.
        ''' The index of the selected command button in the CommandButtons list.
        ''' If no command button was pressed, then this value is -1.
        ''' </summary>
        Public Property CommandButtonResult As Integer = -1

    End Class

    ''' <summary>
    ''' The TaskDialog class is a class for displaying a Vista task dialog (without callback support).
    ''' </summary>
    Public Class TaskDialog
        ''' <summary>
        ''' Display a Vista task dialog box.
        ''' </summary>
        Public Shared Function Show(options As TaskDialogOptions) As TaskDialogResult
            ' Callers see these defaults (Result None, CommandButtonResult -1) for any outcome
            ' that sets nothing else.
            Dim res As New TaskDialogResult

            Try
                ' The Using block keeps the dialog alive until its result and checkbox state have
                ' been read, then disposes it.
                Using dialog As New Ookii.Dialogs.Wpf.TaskDialog
                    dialog.WindowTitle = options.Title
                    dialog.MainInstruction = options.MainInstruction
                    dialog.Content = options.Content
                    dialog.ExpandedInformation = options.ExpandedInfo
                    dialog.ExpandedByDefault = options.ExpandedByDefault
                    dialog.AllowDialogCancellation = options.AllowDialogCancellation
                    dialog.EnableHyperlinks = options.EnableHyperlinks

                    ' With empty verification text, no checkbox is set up and
                    ' VerificationByDefault has no effect.
                    If Not String.IsNullOrEmpty(options.VerificationText) Then

                        dialog.VerificationText = options.VerificationText
                        dialog.IsVerificationChecked = options.VerificationByDefault

                    End If

                    ' None, and any value without a case here, leaves the dialog's icon at its
                    ' default.
                    Select Case options.MainIcon
                        Case VistaTaskDialogIcon.Information
                            dialog.MainIcon = Ookii.Dialogs.Wpf.TaskDialogIcon.Information

                        Case VistaTaskDialogIcon.Warning
                            dialog.MainIcon = Ookii.Dialogs.Wpf.TaskDialogIcon.Warning

                        Case VistaTaskDialogIcon.Error
                            dialog.MainIcon = Ookii.Dialogs.Wpf.TaskDialogIcon.Error

                        Case VistaTaskDialogIcon.Shield
                            dialog.MainIcon = Ookii.Dialogs.Wpf.TaskDialogIcon.Shield

                    End Select

                    ' Holds only the command buttons, in CommandButtons order, so IndexOf on the
                    ' clicked button gives its index there; common buttons stay out so they are
                    ' mapped by ButtonType instead.
                    Dim buttons As New List(Of Ookii.Dialogs.Wpf.TaskDialogButton)

                    ' One or more command buttons switch the whole dialog to command-link style.
                    If options.CommandButtons IsNot Nothing AndAlso options.CommandButtons.Length > 0 Then

                        dialog.ButtonStyle = Ookii.Dialogs.Wpf.TaskDialogButtonStyle.CommandLinks

                        For j As Integer = 0 To options.CommandButtons.Length - 1

                            Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                            button.Text = options.CommandButtons(j)
                            buttons.Add(button)
                            dialog.Buttons.Add(button)

                        Next

                    End If

                    ' Each flag is tested on its own, so combined flags add several buttons,
                    ' always after the command buttons and always in the order OK, Cancel, Yes,
                    ' No, Close, Retry.
                    If (options.CommonButtons And TaskDialogCommonButtons.OK) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.Ok
                        dialog.Buttons.Add(button)

                    End If

                    If (options.CommonButtons And TaskDialogCommonButtons.Cancel) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.Cancel
                        dialog.Buttons.Add(button)

                    End If

                    If (options.CommonButtons And TaskDialogCommonButtons.Yes) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.Yes
                        dialog.Buttons.Add(button)

                    End If

                    If (options.CommonButtons And TaskDialogCommonButtons.No) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.No
                        dialog.Buttons.Add(button)

                    End If

                    If (options.CommonButtons And TaskDialogCommonButtons.Close) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.Close
                        dialog.Buttons.Add(button)

                    End If

                    If (options.CommonButtons And TaskDialogCommonButtons.Retry) <> 0 Then

                        Dim button As New Ookii.Dialogs.Wpf.TaskDialogButton
                        button.ButtonType = Ookii.Dialogs.Wpf.ButtonType.Retry
                        dialog.Buttons.Add(button)

                    End If

                    ' An owner that is not a WPF Window, or Nothing, shows the dialog without an
                    ' owner.
                    Dim owner = TryCast(options.Owner, Windows.Window)

                    Dim innerRes As Ookii.Dialogs.Wpf.TaskDialogButton
                    If owner IsNot Nothing Then
                        innerRes = dialog.ShowDialog(owner)
                    Else
                        innerRes = dialog.ShowDialog()
                    End If

                    ' Closing without a button, which returns Nothing, is reported as Cancel.
                    If innerRes IsNot Nothing Then

                        Dim customId = buttons.IndexOf(innerRes)

                        ' A command button sets only the index and leaves Result at None; a common
                        ' button leaves the index at -1.
                        If customId >= 0 Then

                            res.CommandButtonResult = customId

                        Else

                            ' A button type without a case here leaves Result at None.
                            Select Case innerRes.ButtonType
                                Case Ookii.Dialogs.Wpf.ButtonType.Ok
                                    res.Result = TaskDialogSimpleResult.Ok
                                Case Ookii.Dialogs.Wpf.ButtonType.Cancel
                                    res.Result = TaskDialogSimpleResult.Cancel
                                Case Ookii.Dialogs.Wpf.ButtonType.Yes
                                    res.Result = TaskDialogSimpleResult.Yes
                                Case Ookii.Dialogs.Wpf.ButtonType.No
                                    res.Result = TaskDialogSimpleResult.No
                                Case Ookii.Dialogs.Wpf.ButtonType.Close
                                    res.Result = TaskDialogSimpleResult.Close
                                Case Ookii.Dialogs.Wpf.ButtonType.Retry
                                    res.Result = TaskDialogSimpleResult.Retry
                            End Select

                        End If

                    Else

                        res.Result = TaskDialogSimpleResult.Cancel

                    End If

                    ' Read inside the Using block, before the dialog is disposed.
                    res.VerificationChecked = dialog.IsVerificationChecked

                End Using

            Catch ex As Exception

                ' Any failure to build or show the dialog ends as Result None with
                ' CommandButtonResult -1.
                res.Result = TaskDialogSimpleResult.None

            End Try

            Return res

        End Function

    End Class

    ''' <summary>
    ''' The VistaTaskDialogNotificationArgs class holds information passed to Vista task dialog callbacks.
    ''' </summary>
    Public Class VistaTaskDialogNotificationArgs
        ''' <summary/>
        Public Sub New()
        End Sub

        ''' <summary>Gets the notification type.</summary>
        Public Property Notification As VistaTaskDialogNotification = VistaTaskDialogNotification.Created

        ''' <summary>Gets the pressed button ID.</summary>
        Public Property ButtonId As Integer = 0     ' Initialize to undefined value

        ''' <summary>Gets the text of the activated hyperlink.</summary>
        Public Property HyperLinkLabel As String = String.Empty       ' Initialize to undefined value

        ''' <summary>Gets the activated hyperlink.</summary>
        Public Property Hyperlink As String = String.Empty           ' Initialize to undefined value

        ''' <summary>Gets the current state of the verification checkbox.</summary>
        Public Property VerificationFlagChecked As Boolean = False

        ''' <summary>Gets the current state of the expand button.</summary>
        Public Property ExpandedControlText As Boolean = False

        ''' <summary>Gets the count of milliseconds since the dialog was displayed.</summary>
        Public Property TimerTickCount As UInteger = 0

    End Class
#End Region

End Namespace
