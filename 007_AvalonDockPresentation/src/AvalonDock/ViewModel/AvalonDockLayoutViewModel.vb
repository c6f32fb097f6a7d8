' Saves, loads and resets an AvalonDock docking layout as XML, with each action offered as a relay
' command for binding. The view model never touches the docking manager's layout itself. It asks
' for the current XML with a GetXmlLayoutStringMessage, hands XML over to be applied with a
' LayoutLoadMessage, and requests a reset with a LayoutResetMessage, all sent through the default
' WeakReferenceMessenger. A layout can go to or come from a file the user picks, a fixed file name
' in the parent's DirAppData folder, or an in-memory string kept between two commands. Most
' actions raise the parent's IsBusy flag while they work, and the CanExecute checks that read it
' then disable their commands.
Imports System.Windows
Imports System.Windows.Input
Imports CommunityToolkit.Mvvm
Imports CommunityToolkit.Mvvm.Messaging

Namespace AvalonDock.ViewModel
    Public Class AvalonDockLayoutViewModel

#Region "Declarations"

        ''' <summary>
        ''' Prefix for the titles of warning boxes and trace lines, e.g. "AvalonDockLayoutViewModel
        ''' - Command_ResetLayout".
        ''' </summary>
        Private Const ConstClassName As String = "AvalonDockLayoutViewModel"

        ''' <summary>
        ''' Default layout file name, joined to the parent's DirAppData by the reset, auto-save,
        ''' auto-load and open-file commands; a DirAppData of C:\App gives
        ''' C:\App\AvalonDockLayout.config.
        ''' </summary>
        Public ReadOnly Property ConstLayoutFileName As String = "AvalonDockLayout.config"

        ''' <summary>
        ''' In-memory layout XML captured by Command_SaveWorkspaceLayoutToString and replayed by
        ''' Command_LoadWorkspaceLayoutFromString; while it is Nothing or empty the load command
        ''' cannot execute.
        ''' </summary>
        Private current_layout As String

        ''' <summary>
        ''' Supplies DirAppData and the shared IsBusy flag; only the public constructor sets it, so
        ''' it stays Nothing for instances made through the protected one.
        ''' </summary>
        Private ReadOnly mParent As Interfaces.ILayoutViewModelParent = Nothing

#End Region

#Region "Properties"

        ''' <summary>
        ''' Filled by CanExecute_OpenLayoutFile and read by the Command_OpenLayoutFile action, so
        ''' the action opens whatever path the latest CanExecute query stored.
        ''' </summary>
        Private FILayoutFile As IO.FileInfo = Nothing

#End Region 'Properties

#Region "Constructors"

        Public Sub New(parent As Interfaces.ILayoutViewModelParent)
            MyBase.New()
            mParent = parent
        End Sub

        ''' <summary>
        ''' Leaves mParent Nothing, and the command code and LoadDockingManagerLayout read mParent
        ''' without a null check, so on such an instance they end in NullReferenceException once
        ''' they reach that read.
        ''' </summary>
        Protected Sub New()
            MyBase.New
        End Sub

#End Region 'Constructors

#Region "Commands"

        ''' <summary>
        ''' Each command is created on the first read of its property and cached in its backing
        ''' field, so bindings always get the same instance; its CanExecute lambda calls the
        ''' matching private helper each time it is queried.
        ''' </summary>
        Private _Command_ResetLayout As RelayCommand.RelayCommand(Of Object) = Nothing
        Public ReadOnly Property Command_ResetLayout As ICommand
            Get
                If (_Command_ResetLayout Is Nothing) Then
                    _Command_ResetLayout = New RelayCommand.RelayCommand(Of Object)(
                    Sub(p)
                        Dim errTitle As String = $"{ConstClassName} - {NameOf(Command_ResetLayout)}"
                        Try
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = True

                            ' The reset only announces the default file path; the recipient of
                            ' LayoutResetMessage decides what to do with it, and no file is read
                            ' or written here.
                            Dim fileName As String = IO.Path.Combine(mParent.DirAppData, ConstLayoutFileName)
                            Messaging.WeakReferenceMessenger.Default.Send(Of Messages.LayoutResetMessage)(New Messages.LayoutResetMessage(fileName))
                        Catch exp As Exception
                            ' Any exception, including one thrown by a recipient during the
                            ' synchronous Send, is shown to the user as a warning instead of
                            ' propagating.
                            MessageBox.Show(exp.Message, errTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
                        Finally
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = False
                        End Try
                    End Sub,
                    Function(a) CanExecute_ResetLayout()
                    )
                End If
                Return _Command_ResetLayout
            End Get
        End Property
        ''' <summary>
        ''' The CanExecute helpers share this pattern: a command is disabled while the parent
        ''' reports IsBusy, which the actions themselves set during their work.
        ''' </summary>
        Private Function CanExecute_ResetLayout() As Boolean
            If (mParent.IsBusy = True) Then Return False
            Return True
        End Function

        Private _Command_SaveAsWorkspaceLayoutToFile As RelayCommand.RelayCommand(Of Object) = Nothing
        Public ReadOnly Property Command_SaveAsWorkspaceLayoutToFile As ICommand
            Get
                If _Command_SaveAsWorkspaceLayoutToFile Is Nothing Then
                    _Command_SaveAsWorkspaceLayoutToFile = New RelayCommand.RelayCommand(Of Object)(
                    Sub(p)
                        Dim errTitle As String = $"{ConstClassName} - {NameOf(Command_SaveAsWorkspaceLayoutToFile)}"
                        Try
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = True

                            Dim dlgSave As New Microsoft.Win32.SaveFileDialog()
                            ' DirectoryInfo is used only to test that DirAppData exists; when it
                            ' does not, the dialog keeps its own default folder. A Nothing or
                            ' malformed DirAppData makes the constructor throw, which the Catch
                            ' below turns into a warning box.
                            Dim di As New IO.DirectoryInfo(mParent.DirAppData)
                            If (di IsNot Nothing) AndAlso (di.Exists = True) Then
                                dlgSave.InitialDirectory = di.FullName
                            End If

                            dlgSave.Title = "Save Layout"
                            dlgSave.AddExtension = True

                            dlgSave.CheckPathExists = True
                            dlgSave.DefaultExt = "*.config"
                            dlgSave.Filter = "Layout files|*.config|All Files|*.*"
                            ' ShowDialog returns a nullable Boolean, so the comparison is True
                            ' only when the user confirmed; cancelling or closing the dialog skips
                            ' the save.
                            If dlgSave.ShowDialog() = True Then
                                Dim fileName As String = dlgSave.FileName

                                Dim xmlLayoutString As String = String.Empty
                                ' The request starts with an empty string, and the XML is read
                                ' back from LayoutXmlString after Send returns, so the save
                                ' depends on a registered recipient filling that property during
                                ' the synchronous send.
                                Dim mLayoutRequestMessage = New Messages.GetXmlLayoutStringMessage(xmlLayoutString)
                                Messaging.WeakReferenceMessenger.Default.Send(Of Messages.GetXmlLayoutStringMessage)(mLayoutRequestMessage)

                                SaveDockingManagerLayout(mLayoutRequestMessage.LayoutXmlString, fileName)
                            End If
                            dlgSave = Nothing
                        Catch exp As Exception
                            MessageBox.Show(exp.Message, errTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
                        Finally
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = False
                        End Try
                    End Sub,
                    Function(a) CanExecute_SaveAsWorkspaceLayoutToFile()
                    )
                End If
                Return _Command_SaveAsWorkspaceLayoutToFile
            End Get
        End Property
        Private Function CanExecute_SaveAsWorkspaceLayoutToFile() As Boolean
            If (mParent.IsBusy = True) Then Return False
            Return True
        End Function

        Private _Command_OpenWorkspaceLayoutFromFile As RelayCommand.RelayCommand(Of Object) = Nothing
        Public ReadOnly Property Command_OpenWorkspaceLayoutFromFile As ICommand
            Get
                If _Command_OpenWorkspaceLayoutFromFile Is Nothing Then
                    _Command_OpenWorkspaceLayoutFromFile = New RelayCommand.RelayCommand(Of Object)(
                    Sub(p)
                        Dim errTitle As String = $"{ConstClassName} - {NameOf(Command_OpenWorkspaceLayoutFromFile)}"
                        Try
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = True

                            Dim dlgOpen As New Microsoft.Win32.OpenFileDialog()
                            ' Same existence test as in the save dialog: only an existing
                            ' DirAppData becomes the starting folder.
                            Dim di As New IO.DirectoryInfo(mParent.DirAppData)
                            If (di IsNot Nothing) AndAlso (di.Exists = True) Then
                                dlgOpen.InitialDirectory = di.FullName
                            End If

                            ' The dialog itself refuses names of missing files or folders, so
                            ' LoadDockingManagerLayout gets an existing path unless the file
                            ' disappears afterwards.
                            dlgOpen.CheckFileExists = True
                            dlgOpen.CheckPathExists = True
                            dlgOpen.DefaultExt = "*.config"
                            dlgOpen.Filter = "Layout files|*.config|All Files|*.*"
                            dlgOpen.Title = "Load Layout file"
                            dlgOpen.FilterIndex = 1
                            dlgOpen.DereferenceLinks = True
                            dlgOpen.RestoreDirectory = False
                            dlgOpen.ShowReadOnly = False
                            dlgOpen.ValidateNames = True
                            If dlgOpen.ShowDialog() = True Then
                                Dim fileName As String = dlgOpen.FileName
                                ' LoadDockingManagerLayout returns once its background read has
                                ' started, so the Finally below runs while the file may still be
                                ' loading, and read errors surface in that method's task, not in
                                ' this Catch.
                                LoadDockingManagerLayout(fileName)
                            End If
                            dlgOpen = Nothing
                        Catch exp As Exception
                            MessageBox.Show(exp.Message, errTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
                        Finally
                            'Example of how to access the mParent exposed properties
                            mParent.IsBusy = False
                        End Try
                    End Sub,
                    Function(a) CanExecute_OpenWorkspaceLayoutFromFile()
                    )
                End If
                Return _Command_OpenWorkspaceLayoutFromFile
            End Get
        End Property
        Private Function CanExecute_OpenWorkspaceLayoutFromFile() As Boolean
            If (mParent.IsBusy = True) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Captures the layout into current_layout instead of a file, and that in turn enables
        ''' Command_LoadWorkspaceLayoutFromString.
        ''' </summary>
        Private _Command_SaveWorkspaceLayoutToString As Presentation.RelayCommand.RelayCommand(Of Object) = Nothing
        Public ReadOnly Property Command_SaveWorkspaceLayoutToString As ICommand
            Get
                If _Command_SaveWorkspaceLayoutToString Is Nothing Then
                    _Command_SaveWorkspaceLayoutToString = New Presentation.RelayCommand.RelayCommand(Of Object)(
                    Sub(p)
                        Try
                            mParent.IsBusy = True

                            Dim xmlLayoutString As String = String.Empty
                            Dim mLayoutRequestMessage = New Messages.GetXmlLayoutStringMessage(xmlLayoutString)
                            Messaging.WeakReferenceMessenger.Default.Send(Of Messages.GetXmlLayoutStringMessage)(mLayoutRequestMessage)
                            ' Overwrites any earlier snapshot; only the latest one can be
                            ' replayed.
                            current_layout = mLayoutRequestMessage.LayoutXmlString

                        Catch
                            ' A bare Throw rethrows unchanged, so unlike the file commands this
                            ' one lets errors reach the caller, after the Finally has cleared
                            ' IsBusy.
                            Throw
                        Finally
                            mParent.IsBusy = False
                        End Try
                    End Sub,
                    Function(a) CanExecute_SaveWorkspaceLayoutToString()
                    )
                End If
                Return _Command_SaveWorkspaceLayoutToString
            End Get
        End Property
        Private Function CanExecute_SaveWorkspaceLayoutToString() As Boolean
            If (mParent.IsBusy = True) Then Return False
            Return True
        End Function

        Private _Command_LoadWorkspaceLayoutFromString As RelayCommand.RelayCommand(Of Object) = Nothing
        Public ReadOnly Property Command_LoadWorkspaceLayoutFromString As RelayCommand.RelayCommand(Of Object)
            Get
                If _Command_LoadWorkspaceLayoutFromString Is Nothing Then
                    _Command_LoadWorkspaceLayoutFromString = New RelayCommand.RelayCommand(Of Object)(
                    Sub(p)
                        Try
                            mParent.IsBusy = True

                            ' An empty file name goes with the snapshot because no file lies
                            ' behind it; SendLayoutLoadMessage sends the same message type with a
                            ' real path.
                            Dim mLayoutLoadMessage = New Messages.LayoutLoadMessage(current_layout, String.Empty)
                            Messaging.WeakReferenceMessenger.Default.Send(Of Messages.LayoutLoadMessage)(mLayoutLoadMessage)

                        Catch
                            Throw
                        Finally
                            mParent.IsBusy = False
                        End Try
                    End Sub,
                    Function(a) CanExecute_LoadWorkspaceLayoutFromString()
                    )
                End If
                Return _Command_LoadWorkspaceLayoutFromString
            End Get
        End Property
        Private Function CanExecute_LoadWorkspaceLayoutFromString() As Boolean
            ' Checked before IsBusy: there is nothing to load until a snapshot has been taken.
            If String.IsNullOrEmpty(current_layout) Then Return False
            If (mParent.IsBusy = True) Then Return False
            Return True
        End Function

        Private _SaveLayoutCommand As ICommand = Nothing
        Public ReadOnly Property SaveLayoutCommand As ICommand
            Get
                If (_SaveLayoutCommand Is Nothing) Then
                    _SaveLayoutCommand = New RelayCommand.RelayCommand(Of Object)(
                    Sub(_xmlLayoutString)
                        ' Expects the layout XML itself as the command parameter; any non-string
                        ' parameter, Nothing included, makes TryCast give Nothing and the command
                        ' return without writing.
                        Dim xmlLayout As String = TryCast(_xmlLayoutString, String)
                        If (Object.Equals(xmlLayout, Nothing) = True) Then Exit Sub

                        Dim fileName As String = IO.Path.Combine(mParent.DirAppData, ConstLayoutFileName)

                        ' Unlike the dialog commands, this one has no CanExecute, does not touch
                        ' IsBusy and has no Catch, so a failing write propagates to whoever
                        ' executes the command.
                        SaveDockingManagerLayout(xmlLayout, fileName)
                    End Sub
                    )
                End If
                Return _SaveLayoutCommand
            End Get
        End Property

        Private _LoadLayoutCommand As ICommand = Nothing
        Public ReadOnly Property LoadLayoutCommand As ICommand
            Get
                If (_LoadLayoutCommand Is Nothing) Then
                    _LoadLayoutCommand = New RelayCommand.RelayCommand(Of Object)(
                    Sub(_docManager)
                        Dim errTitle As String = $"{ConstClassName} - {NameOf(LoadLayoutCommand)}"
                        Try
                            Trace.WriteLine(errTitle)

                            ' The DockingManager parameter is only checked for its type; the
                            ' layout is applied through the LayoutLoadMessage that
                            ' LoadDockingManagerLayout sends later, not on this instance.
                            Dim docManager = TryCast(_docManager, Xceed.Wpf.AvalonDock.DockingManager)
                            If (docManager Is Nothing) Then Exit Sub

                            Dim fileName As String = IO.Path.Combine(mParent.DirAppData, ConstLayoutFileName)
                            Dim fi As IO.FileInfo = New IO.FileInfo(fileName)
                            ' A missing default file is not treated as an error: it is only traced
                            ' and the command returns.
                            If (fi.Exists = False) Then
                                Trace.WriteLine($"{errTitle} The layout file - {fi.FullName} - doesn't exist")
                                Exit Sub
                            End If

                            LoadDockingManagerLayout(fi.FullName)

                        Catch exp As Exception
                            MessageBox.Show(exp.Message, errTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
                        Finally
                            ' Runs on every exit, including the early returns;
                            ' LoadDockingManagerLayout raised IsBusy, and this clears it while
                            ' that method's background read may still be running.
                            mParent.IsBusy = False
                        End Try
                    End Sub
                    )
                End If
                Return _LoadLayoutCommand
            End Get
        End Property

        Private _Command_OpenLayoutFile As ICommand = Nothing
        Public ReadOnly Property Command_OpenLayoutFile As ICommand
            Get
                If (_Command_OpenLayoutFile Is Nothing) Then
                    _Command_OpenLayoutFile = New RelayCommand.RelayCommand(Of Object)(
                    Sub(_obj)
                        ' UseShellExecute hands the path to the shell, which opens the file with
                        ' its associated program; ErrorDialog lets the system show its own dialog
                        ' if that fails.
                        Dim pi As New ProcessStartInfo With {
                        .ErrorDialog = True, ' Specifies whether the system displays an error dialog box
                        .FileName = FILayoutFile.FullName,
                        .UseShellExecute = True
                        }
                        Process.Start(pi)
                    End Sub,
                    Function(a) CanExecute_OpenLayoutFile()
                    )
                End If
                Return _Command_OpenLayoutFile
            End Get
        End Property
        Private Function CanExecute_OpenLayoutFile() As Boolean
            If String.IsNullOrEmpty(ConstLayoutFileName) Then Return False

            Dim fileName As String = IO.Path.Combine(mParent.DirAppData, ConstLayoutFileName)

            ' Rebuilt on every query, so the answer reflects whether the file exists at that
            ' moment, e.g. after SaveLayoutCommand has written it; the result is also kept for the
            ' action.
            FILayoutFile = New IO.FileInfo(fileName)
            If (FILayoutFile Is Nothing) Then Return False

            If (FILayoutFile.Exists = True) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' A class-level Dim makes this a private field; like FILayoutFile, it is set by
        ''' CanExecute_OpenLayoutFolder and used by the action.
        ''' </summary>
        Dim DI As IO.DirectoryInfo = Nothing
        Private _Command_OpenLayoutFolder As ICommand = Nothing
        Public ReadOnly Property Command_OpenLayoutFolder As ICommand
            Get
                If (_Command_OpenLayoutFolder Is Nothing) Then
                    _Command_OpenLayoutFolder = New RelayCommand.RelayCommand(Of Object)(
                    Sub(_obj)
                        ' With UseShellExecute, a folder path is opened by the shell in its file
                        ' browser.
                        Dim pi As New ProcessStartInfo With {
                        .ErrorDialog = True, ' Specifies whether the system displays an error dialog box
                        .FileName = DI.FullName,
                        .UseShellExecute = True
                        }
                        Process.Start(pi)
                    End Sub,
                    Function(a) CanExecute_OpenLayoutFolder()
                    )
                End If
                Return _Command_OpenLayoutFolder
            End Get
        End Property
        Private Function CanExecute_OpenLayoutFolder() As Boolean
            ' An empty or Nothing DirAppData disables the command before the DirectoryInfo
            ' constructor could throw on it.
            If String.IsNullOrEmpty(mParent.DirAppData) Then Return False

            DI = New IO.DirectoryInfo(mParent.DirAppData)
            If (DI Is Nothing) Then Return False

            If (DI.Exists = True) Then Return True
            Return False
        End Function

#End Region

#Region "Functions"

        ''' <summary>
        ''' Reads a layout file off the UI thread, then sends its XML in a LayoutLoadMessage from
        ''' the dispatcher. The method returns as soon as the read task is started; it raises
        ''' IsBusy, and the continuation clears it once the read has finished or failed.
        ''' </summary>
        Public Sub LoadDockingManagerLayout(_layoutFileName As String)
            Dim functionName As String = $"{ConstClassName} - {NameOf(LoadDockingManagerLayout)}"
            Try
                Trace.WriteLine(functionName)

                mParent.IsBusy = True

                ' Captured by the continuation and by the dispatched action; it is assigned only
                ' after the read task has produced its result.
                Dim xmlLayout As String = String.Empty
                ' Attempt to read the existing XML layout from the file asynchronously,
                ' then continue processing after the file is read
                Task.Factory.StartNew(Function(stateObj)
                                          Dim result As String = String.Empty ' store the loaded Xml layout

                                          ' All the lambdas share the one functionName variable,
                                          ' so each stage overwrites it with its own label before
                                          ' tracing or showing errors.
                                          functionName = String.Format("{0} - Task.Factory.StartNew(Function(stateObj)...)", ConstClassName)
                                          Try
                                              Trace.WriteLine(functionName)

                                              'Reads the file content as a string using a StreamReader.
                                              Using fStream As New IO.FileStream(_layoutFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                                                  ' AvalonEdit's FileReader.OpenStream wraps the
                                                  ' stream in a reader, with Encoding.Default passed
                                                  ' as its encoding argument; FileShare.Read lets
                                                  ' other readers keep the file open meanwhile.
                                                  Using reader As IO.StreamReader = ICSharpCode.AvalonEdit.Utils.FileReader.OpenStream(fStream, System.Text.Encoding.Default)
                                                      result = reader.ReadToEnd
                                                  End Using
                                              End Using

                                          Catch exp1 As OperationCanceledException
                                              MessageBox.Show(exp1.Message, functionName, MessageBoxButton.OK, MessageBoxImage.Warning)
                                              ' Rethrowing faults the task, so the continuation
                                              ' meets the failure when it reads ant.Result.
                                              Throw
                                          Catch exp2 As Exception
                                              MessageBox.Show(exp2.Message, functionName, MessageBoxButton.OK, MessageBoxImage.Warning)
                                              Throw
                                          End Try
                                          Return result
                                      End Function, Nothing).ContinueWith(Sub(ant)
                                                                              functionName = String.Format("{0} - .ContinueWith(Sub(ant)...)", ConstClassName)
                                                                              Try
                                                                                  Trace.WriteLine(functionName)

                                                                                  ' A failed read throws here, inside this Try, and not later on the UI thread.
                                                                                  xmlLayout = ant.Result
                                                                                  ' Ensure that any modifications to the UI happen on the UI thread
                                                                                  Application.Current.Dispatcher.BeginInvoke(New Action(Sub()
                                                                                                                                            ' Queued at Background priority, so the
                                                                                                                                            ' LayoutLoadMessage goes out after the dispatcher's
                                                                                                                                            ' pending higher-priority work, and
                                                                                                                                            ' SendLayoutLoadMessage runs on the UI thread where
                                                                                                                                            ' recipients can change the layout.
                                                                                                                                            SendLayoutLoadMessage(xmlLayout, _layoutFileName)
                                                                                                                                        End Sub), System.Windows.Threading.DispatcherPriority.Background)

                                                                              Catch exp1 As AggregateException
                                                                                  ' Reading Result on a faulted task throws
                                                                                  ' AggregateException, wrapped here with a general
                                                                                  ' message; nothing waits on the continuation, so
                                                                                  ' this exception stays within its task.
                                                                                  Throw New Exception("One or more errors have occured during load layout processing.", exp1)
                                                                              Finally
                                                                                  ' Clears IsBusy after success or failure; it runs on
                                                                                  ' the continuation's thread, not through the
                                                                                  ' dispatcher.
                                                                                  mParent.IsBusy = False
                                                                              End Try
                                                                          End Sub)
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Writes the XML as the whole file, replacing any earlier content; Nothing leaves the file
        ''' untouched, while an empty string still creates or empties it.
        ''' </summary>
        Private Shared Sub SaveDockingManagerLayout(xmlLayout As String, fileName As String)
            If (Object.Equals(xmlLayout, Nothing) = True) Then Exit Sub
            IO.File.WriteAllText(fileName, xmlLayout)
        End Sub

        Public Sub SendLayoutLoadMessage(_xmlLayoutString As String, _layoutFileName As String)
            Dim constFunctionName As String = $"{ConstClassName} - {NameOf(SendLayoutLoadMessage)}"
            Try
                Trace.WriteLine(constFunctionName)

                ' Public, so other code can also send an XML layout with its source path; a
                ' failure here, e.g. from a recipient during the synchronous Send, ends in a
                ' warning box and not in an exception.
                Dim mLayoutLoadMessage = New Messages.LayoutLoadMessage(_xmlLayoutString, _layoutFileName)
                Messaging.WeakReferenceMessenger.Default.Send(Of Messages.LayoutLoadMessage)(mLayoutLoadMessage)

            Catch exp As Exception
                MessageBox.Show(exp.Message, constFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

#End Region 'Functions

    End Class
End Namespace
