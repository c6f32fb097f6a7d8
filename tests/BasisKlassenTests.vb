Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports Microsoft.Win32
Imports Common.BasisKlassen
Imports Common.BasisKlassen.MeasurePreformance
Imports Common.BasisKlassen.MyApplication
Imports nRelay = Common.Helper.nRelayCommand
Imports Xunit

Public Class BasisKlassenTests

    <Fact>
    Public Sub DateHelperTexts()
        ' The culture is restored in Finally so the German format cannot leak into later tests,
        ' even when an assertion fails.
        Dim saved = CultureInfo.CurrentCulture
        Try
            CultureInfo.CurrentCulture = New CultureInfo("de-DE")
            ' The pattern expects day.month.year hours:minutes:seconds at the end of the text. The
            ' expected outputs below start with a single space, or with the prefix text and then a
            ' space.
            Dim dateTime = "\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d$"
            Assert.Matches("^ " & dateTime, DateHelper.GetDateAndTime())
            Assert.Matches("^Saved " & dateTime, DateHelper.GetTimeStampedString("Saved"))
            Assert.Matches("^ " & dateTime, CStr(SharedMethods.DateHelper.GetDateAndTime()))
            Assert.Matches("^ \d\d:\d\d:\d\d$", DateHelper.GetTime())
            Assert.Matches("^ \d\d:\d\d:\d\d$", CStr(SharedMethods.DateHelper.GetTime()))
        Finally
            CultureInfo.CurrentCulture = saved
        End Try
        ' GetFormattedTime is expected without the leading space and is checked outside the
        ' culture block.
        Assert.Matches("^\d\d:\d\d:\d\d$", DateHelper.GetFormattedTime())
        ' Days are dropped by both formatters.
        Assert.Equal("02:03:04", DateHelper.FormatTimeSpan(New TimeSpan(1, 2, 3, 4)))
        ' The argument is 90 s before Now, so the formatted span must show 00:01:30 even though a
        ' few extra milliseconds pass before it is measured. Going back one more day gives the
        ' same text.
        Assert.Equal("00:01:30", DateHelper.GetFormattedTimeSpan(Now.AddSeconds(-90)))
        Assert.Equal("00:01:30", DateHelper.GetFormattedTimeSpan(Now.AddDays(-1).AddSeconds(-90)))
    End Sub

    <Fact>
    Public Sub OptimalThreadCountByRange()
        ' The expected counts depend on the range. Below 1000 items it is at most 4; at 1000 it is
        ' the core count; at 10000 it is twice the cores, capped at 64. On 8 cores that gives 4, 8
        ' and 16.
        Dim p = Environment.ProcessorCount
        Assert.Equal(System.Math.Min(4, p), SharedMethods.ClsSharedMethods.GetOptimalThreadCount(999))
        Assert.Equal(p, SharedMethods.ClsSharedMethods.GetOptimalThreadCount(1000))
        Assert.Equal(System.Math.Min(2 * p, 64), SharedMethods.ClsSharedMethods.GetOptimalThreadCount(10000))
    End Sub

    <Fact>
    Public Sub TimingStatistics()
        ' Plain timings add up, 120 + 80 = 200. Wall-clock timings end at 80 rather than 200, so
        ' they are not summed; this test cannot tell whether the latest or the smaller value is
        ' kept.
        Dim m As New ClsMeasurePreformance
        m.AddTiming("a", 120) : m.AddTiming("a", 80)
        m.AddWallClockTiming("a", 120) : m.AddWallClockTiming("a", 80)
        Assert.Equal(200L, m.Timings("a"))
        Assert.Equal(80L, m.WallClockTimings("a"))
        ' While disabled, both adders are expected to change nothing, not even create the new key
        ' "b".
        m.IsEnabled = False
        m.AddTiming("a", 5) : m.AddWallClockTiming("b", 5)
        Assert.Equal(200L, m.Timings("a"))
        Assert.False(m.WallClockTimings.ContainsKey("b"))
        ' Reset is expected to empty both dictionaries, not just zero their values.
        m.ResetTimingStatistics()
        Assert.Empty(m.Timings) : Assert.Empty(m.WallClockTimings)
    End Sub

    Public Class Sample
        Public Property Name As String
        Public Property Values As New List(Of Double)
    End Class

    <Fact>
    Public Sub SerializerRoundTrip()
        Dim ser As New ClsSerializer
        ' Typed as Object: the runtime type's serializer is used.
        Dim xml = ser.Serialize(Of Object)(New Sample With {.Name = "n", .Values = New List(Of Double) From {1.5, 2}})
        ' The integer 2 in the list comes back as the double 2.0.
        Dim back = ser.Deserialize(Of Sample)(xml)
        Assert.Equal("n", back.Name)
        Assert.Equal({1.5, 2.0}, back.Values)
        ' The test expects a root element other than Sample to be rejected with
        ' InvalidOperationException, and a Nothing value to fail with NullReferenceException.
        Assert.Throws(Of InvalidOperationException)(Function() ser.Deserialize(Of Sample)("<Other />"))
        Assert.Throws(Of NullReferenceException)(Function() ser.Serialize(Of Sample)(Nothing))
    End Sub

    <Fact>
    Public Sub InfoDescribesEntryAssembly()
        ' The entry assembly can be Nothing under a test host, so the expectation falls back to
        ' the assembly that defines Info.
        Dim e = If(Assembly.GetEntryAssembly(), GetType(Info).Assembly)
        Assert.Equal(e.GetName().Name, Info.Name)
        Assert.Equal(e.GetName().Version, New Info().MyVersion)
        Dim company = e.GetCustomAttribute(Of AssemblyCompanyAttribute)()
        ' Without a company attribute, CompanyName is expected to throw NullReferenceException
        ' rather than return a default, so both cases are covered.
        If company Is Nothing Then
            Assert.Throws(Of NullReferenceException)(Function() Info.CompanyName)
        Else
            Assert.Equal(company.Company, Info.CompanyName)
        End If
    End Sub

    <Fact>
    Public Sub ConfiguratorLogicReadsLicensingKey()
        TestRegistry.UseTestRegistry()
        ' Keys are written in the 32-bit view of HKLM, where ConfiguratorLogic is expected to read
        ' them.
        Dim hklm = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
        Using k = hklm.CreateSubKey("SOFTWARE\BasisTest\Licensing")
            ' The text "1" is expected to read as true.
            k.SetValue("UseLMSLicensing", "1")
            k.SetValue("LmsLicenseServers", "srv1;srv2")
        End Using
        Using k = hklm.CreateSubKey("SOFTWARE\BasisTestText\Licensing")
            k.SetValue("UseLMSLicensing", "yes")
        End Using
        Assert.True(SharedMethods.ConfiguratorLogic.GetUseLMS("SOFTWARE\BasisTest"))
        Assert.Equal("srv1;srv2", SharedMethods.ConfiguratorLogic.GetLicenseServer("SOFTWARE\BasisTest"))
        ' Non-integer text, missing value, missing key.
        Assert.False(SharedMethods.ConfiguratorLogic.GetUseLMS("SOFTWARE\BasisTestText"))
        Assert.Equal("", SharedMethods.ConfiguratorLogic.GetLicenseServer("SOFTWARE\BasisTestText"))
        Assert.False(SharedMethods.ConfiguratorLogic.GetUseLMS("SOFTWARE\BasisMissing"))
        Assert.Equal("", SharedMethods.ConfiguratorLogic.GetLicenseServer("SOFTWARE\BasisMissing"))
    End Sub

    ''' <summary>
    ''' Keeps every report in arrival order, so the test can check both the count and that the same
    ''' instance was passed.
    ''' </summary>
    Private Class ListProgress
        Implements IProgress(Of ClsStatusBarInfo)
        Public ReadOnly Reports As New List(Of ClsStatusBarInfo)
        Public Sub Report(value As ClsStatusBarInfo) Implements IProgress(Of ClsStatusBarInfo).Report
            Reports.Add(value)
        End Sub
    End Class

    <Fact>
    Public Sub StatusBarInfoReportsThroughProgressOrWorker()
        Dim progress As New ListProgress
        ' ForProgressbar starts as TWO so the test can see ProgressBarAus overwrite it with its
        ' argument before reporting the instance itself.
        Dim info As New ClsStatusBarInfo With {.Message = "Ready", .IProgress = progress,
            .ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.TWO}
        info.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.StatusMessage)
        Assert.Same(info, Assert.Single(progress.Reports))
        Assert.Equal(ClsStatusBarInfo.ENUM_PROGRESSBAR.StatusMessage, info.ForProgressbar)

        ' A worker, when set, takes the report instead of IProgress.
        Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True}
        Dim state As Object = Nothing
        AddHandler worker.ProgressChanged, Sub(s, e) state = e.UserState
        ' Once a worker is set, the report goes to its ProgressChanged event with the info object
        ' as UserState, and the IProgress list stays at one entry.
        info.AsyncWorker = worker
        info.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.StatusMessage)
        Assert.Same(info, state)
        Assert.Single(progress.Reports)
    End Sub

    <Fact>
    Public Sub RelayCommandsRunActionAndPredicate()
        Dim seen As Object = Nothing
        ' This relay command is held to the same contract as the other: the parameter is passed
        ' through, a typed predicate filters, and a null action is rejected.
        Dim c As New nRelay.RelayCommand(Sub(p) seen = p)
        Assert.True(c.CanExecute(Nothing))
        c.Execute(5)
        Assert.Equal(5, seen)
        Dim t As New nRelay.RelayCommand(Of String)(Sub(s) seen = s, Function(s) s = "ok")
        Assert.True(t.CanExecute("ok"))
        Assert.False(t.CanExecute("no"))
        t.Execute("x")
        Assert.Equal("x", seen)
        Assert.Throws(Of ArgumentNullException)(Function() New nRelay.RelayCommand(Nothing))

        ' The predicate returns False, yet Execute still runs the action, so Execute is expected
        ' not to check CanExecute. The lambda sets seen before returning a completed task, so no
        ' await is needed before the assertion.
        Dim a As New RelayCommand.AsyncRelayCommand(Function()
                                                        seen = "async"
                                                        Return Task.CompletedTask
                                                    End Function, Function() False)
        Assert.False(a.CanExecute(Nothing))
        a.Execute(Nothing)
        Assert.Equal("async", seen)
    End Sub

End Class
