Imports System.ComponentModel
Imports System.IO
Imports System.Resources
Imports Common.Localization.CSVConverterView.Localize
Imports Common.Localization.CSVConverterView.ViewModel
Imports Common.Localization.CSVKonverter.Resources
Imports Xunit

Public Class LocalizationTests
    Public Enum Work
        <LocDescription("Activity_AddingWorkplanes")> Adding
        <LocDescription("NoSuchKey")> Missing
        Plain
    End Enum

    <Fact>
    Public Sub TextLookup()
        Assert.Equal("Arbeitsebenen werden eingefügt", ResourceCSVConverter.Activity_AddingWorkplanes)
        Assert.Equal("SET", ResourceCSVConverter._SET)
        Assert.Equal("ShowTheCSVCommandsThatFailedToImport_DGV_Columns(CSVReasonWhyItFailedToImport)_HeaderCell_Value",
                     ResourceCSVConverter.ShowTheCSVCommandsThatFailedToImport_DGV_Columns_CSVReasonWhyItFailedToImport__HeaderCell_Value)
        Assert.Null(ResourceCSVConverter.ResourceManager.GetString("NoSuchKey"))
        Assert.Equal("MenuItem_German_Header", Global.Common.Localization.My.Resources.BasisResources.MenuItem_German_Header)
    End Sub

    <Fact>
    Public Sub LocalizedAttributes()
        Assert.Equal("Befehle werden überprüft", New LocDescription("Activity_AnalyzingCommands").Description)
        Assert.Equal("NoSuchKey", New LocDescription("NoSuchKey").Description)
        Assert.Equal("Befehle werden überprüft", New LocalizeDescriptionAttribute("Activity_AnalyzingCommands").Description)
        Assert.Equal("NoSuchKey", New LocalizeDescriptionAttribute("NoSuchKey").Description)
        Assert.Equal("Befehle werden überprüft", New LocDisplayname("Activity_AnalyzingCommands").DisplayName)
        Assert.Equal("NoSuchKey", New LocDisplayname("NoSuchKey").DisplayName)
        Assert.Equal("Befehle werden überprüft", New LocCategory("Activity_AnalyzingCommands").Category)
        Assert.Equal("NoSuchKey", New LocCategory("NoSuchKey").Category)
    End Sub

    <Fact>
    Public Sub EnumConverterBothWays()
        Dim c As New Helper_EnumConverter(GetType(Work))
        Assert.Equal("Arbeitsebenen werden eingefügt", c.ConvertTo(Work.Adding, GetType(String)))
        Assert.Equal("NoSuchKey", c.ConvertTo(Work.Missing, GetType(String)))
        Assert.Equal("Plain", c.ConvertTo(Work.Plain, GetType(String)))
        Assert.Equal(Work.Adding, c.ConvertFrom("Arbeitsebenen werden eingefügt"))
        Assert.Equal(Work.Missing, c.ConvertFrom("NoSuchKey"))
        Assert.Equal(Work.Adding, c.ConvertFrom("Adding"))
        Assert.Throws(Of ArgumentException)(Function() c.ConvertFrom("Unknown"))
    End Sub

    <Fact>
    Public Sub TaskDialogTexts()
        Dim x As New Localize_TaskDialog_ExportXYZ()
        Assert.Equal("Die XYZ Dateien wurden erstellt", x.MainInstruction)
        Assert.Equal("Weitere Informationen", x.FooterText)
        Assert.Equal("Möchten Sie die ausgewählten Prüfplan-Dateien ins Messprogramm einbetten?", New Localize_TaskDialog_CreateInspectionFilesComment().Content)
        Assert.Equal("Prüfplan-Dateien akualisieren", New Localize_TaskDialog_UpdateInspectionFilesComment().CommandButtonFirst)
    End Sub

    <Fact>
    Public Sub WritersUseTheKeysTheResourceClassReads()
        Dim writers As Func(Of ResXResourceWriter, String, Boolean)() = {
            AddressOf Localize_TaskDialog_CreateInspectionFilesComment.CreateInstance,
            AddressOf Localize_TaskDialog_UpdateInspectionFilesComment.CreateInstance,
            AddressOf Localize_TaskDialog_ExportXYZ.CreateInstance}
        For Each create In writers
            Dim sw As New StringWriter()
            Assert.True(create(New ResXResourceWriter(sw), "en"))
            Assert.Equal("", sw.ToString())
            Dim w As New ResXResourceWriter(sw)
            Assert.True(create(w, "de"))
            w.Generate()
            Dim n = 0
            For Each e As DictionaryEntry In New ResXResourceReader(New StringReader(sw.ToString()))
                Assert.Equal(ResourceCSVConverter.ResourceManager.GetString(CStr(e.Key)), e.Value)
                n += 1
            Next
            Assert.Equal(8, n)
        Next
    End Sub

    <Fact>
    Public Sub ToolTips()
        Dim t As New Localize_ToolTip()
        Assert.Equal("ExportToBMWIpp_ToolTip", t.ExportToIXVIVANIpp)
        Assert.Equal("Button_ÜberprüfenAller_ToolTipText MenuItem_SectionCutPlanes_Header", t.VerifySectionCutPlanes)
        Assert.Equal("Button_VerifyAll_ToolTipText" & Environment.NewLine & "(MeasurementRoutineHasChanges_ToolTip)", t.VerifyAll_MeasurementRoutineHasChanges)
        Dim names As New List(Of String)
        AddHandler t.PropertyChanged, Sub(s, e) names.Add(e.PropertyName)
        t.RefreshAllStrings()
        Assert.Equal({"VerifyAll_MeasurementRoutineWithoutChanges", "VerifyAll_MeasurementRoutineHasChanges", "VerifySectionCutPlanes"}, names)
    End Sub
End Class
