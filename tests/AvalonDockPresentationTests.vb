Imports System.IO
Imports AvalonDock.Presentation
Imports AvalonDock.Presentation.AvalonDock.ViewModel
Imports Xceed.Wpf.AvalonDock.Layout.Serialization
Imports Xunit

Public Class AvalonDockPresentationTests
    ''' <summary>
    ''' Minimal parent for the view model. IsBusy and the folder are plain settable values, so a
    ''' test can change them between assertions, and ReloadContentOnStartUp does nothing.
    ''' </summary>
    Private Class Parent
        Implements Interfaces.ILayoutViewModelParent
        Public Property IsBusy As Boolean Implements Interfaces.ILayoutViewModelParent.IsBusy
        Public Property Dir As String
        Public ReadOnly Property DirAppData As String Implements Interfaces.ILayoutViewModelParent.DirAppData
            Get
                Return Dir
            End Get
        End Property
        Public Sub ReloadContentOnStartUp(args As LayoutSerializationCallbackEventArgs) Implements Interfaces.ILayoutViewModelParent.ReloadContentOnStartUp
        End Sub
    End Class

    ''' <summary>
    ''' Each call creates a new, uniquely named folder under the temp path and returns its full
    ''' path, so tests never share a layout file.
    ''' </summary>
    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    End Function

    <Fact>
    Public Sub SaveLayout_WritesTheLayoutFileIntoDirAppData()
        Dim parent As New Parent With {.Dir = NewDir()}
        Dim vm As New AvalonDockLayoutViewModel(parent)
        Dim layout = Path.Combine(parent.Dir, "AvalonDockLayout.config")
        ' Before anything is saved there is no layout file, so opening it is expected to be
        ' disabled.
        Assert.False(vm.Command_OpenLayoutFile.CanExecute(Nothing))
        ' An integer and Nothing are both expected to be ignored, since no file exists afterwards;
        ' only a string payload is written.
        vm.SaveLayoutCommand.Execute(42)
        vm.SaveLayoutCommand.Execute(Nothing)
        Assert.False(File.Exists(layout))
        ' The string is expected to land verbatim in AvalonDockLayout.config inside DirAppData,
        ' and that file's existence then enables the open command.
        vm.SaveLayoutCommand.Execute("<LayoutRoot />")
        Assert.Equal("<LayoutRoot />", File.ReadAllText(layout))
        Assert.True(vm.Command_OpenLayoutFile.CanExecute(Nothing))
        Assert.False(vm.Command_LoadWorkspaceLayoutFromString.CanExecute(Nothing))
        Directory.Delete(parent.Dir, True)
    End Sub

    <Fact>
    Public Sub Commands_CanExecute_FollowBusyAndFolder()
        Dim parent As New Parent With {.Dir = NewDir()}
        Dim vm As New AvalonDockLayoutViewModel(parent)
        Assert.True(vm.Command_ResetLayout.CanExecute(Nothing))
        Assert.True(vm.Command_OpenLayoutFolder.CanExecute(Nothing))
        ' A busy parent is expected to disable reset. The folder command instead follows whether
        ' DirAppData names an existing folder, checked once after deleting the folder and once
        ' with a blank path.
        parent.IsBusy = True
        Assert.False(vm.Command_ResetLayout.CanExecute(Nothing))
        Directory.Delete(parent.Dir)
        Assert.False(vm.Command_OpenLayoutFolder.CanExecute(Nothing))
        parent.Dir = ""
        Assert.False(vm.Command_OpenLayoutFolder.CanExecute(Nothing))
    End Sub

    <Fact>
    Public Sub RelayCommand_ChecksExecuteAndUsesPredicate()
        ' Both constructors must reject a null action. Without a predicate, CanExecute is true.
        ' The typed predicate receives the command parameter, so "go" passes and "stop" does not.
        Assert.Throws(Of ArgumentNullException)(Function() New RelayCommand.RelayCommand(Nothing))
        Assert.Throws(Of ArgumentNullException)(Function() New RelayCommand.RelayCommand(Of String)(Nothing))
        Dim got As Object = Nothing
        Dim plain As New RelayCommand.RelayCommand(Sub(p) got = p)
        Assert.True(plain.CanExecute(Nothing))
        plain.Execute(3)
        Assert.Equal(3, got)
        Dim typed As New RelayCommand.RelayCommand(Of String)(Sub(s) got = s, Function(s) s = "go")
        Assert.True(typed.CanExecute("go"))
        Assert.False(typed.CanExecute("stop"))
        typed.Execute("x")
        Assert.Equal("x", got)
    End Sub
End Class
