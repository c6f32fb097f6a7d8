' Exposes the base settings handler's user, license, system and default setting lists as public
' properties, either as the raw Setting lists or as newly built lists of SettingWrapper. Two
' shared helpers read an executable's file version resource and turn its major, minor and private
' parts into text. One builds a display version string with a build suffix; the other builds a
' registry-style string. Both return success as a Boolean and write their result only through the
' ByRef argument. Every member catches its own exceptions and shows a message box instead of
' passing the error on.
Imports System.Windows

Imports PcdmisSettings
Imports PcdmisSettings.DAL.ClsCommon
Imports PcdmisSettings.DAL.Client
Imports PcdmisSettings.BL.ClsSettings
Imports PcdmisSettings.BL.ClsSettingsHandler
Imports Common.PCDInfo.PcdmisSettingsWrapped

Public Class ClsSettingsHandlerWrapped
    Inherits ClsSettingsHandler

#Region "Internal Constants"
    ''' <summary>
    ''' Used as the prefix of trace messages and as the caption of every message box this class
    ''' shows.
    ''' </summary>
    Private Const ConstClassName As String = "ClsSettingsHandlerWrapped"
#End Region

#Region "Member Variables"
    ' - Parent PCD_Info
    ' - Collector
    Private ReadOnly PCDInfo As ClsPCDInfo
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The base handler receives the same ClsPCDInfo before anything else runs, and the trace line
    ''' is written before the field is stored.
    ''' </summary>
    Public Sub New(ByRef _PCDInfo As ClsPCDInfo)
        MyBase.New(_PCDInfo)
        Dim strLogMsg As String = String.Format("{0} - Sub New()", ConstClassName)
        System.Diagnostics.Trace.WriteLine(strLogMsg)
        Try
            ' PCDInfo is ReadOnly, so this constructor is the only place it can be assigned.
            Me.PCDInfo = _PCDInfo
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, strLogMsg, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

#End Region
#Region "Properties"
    Public ReadOnly Property WListUserSettings As List(Of SettingWrapper)
        Get
            ' Each read builds a new List with new wrappers, so adding to or removing from the
            ' returned list never changes the handler's own list.
            WListUserSettings = GetWrappedSettingList(userSettingsList)
        End Get
    End Property

    Public ReadOnly Property WListLicenseSettings As List(Of SettingWrapper)
        Get
            WListLicenseSettings = GetWrappedSettingList(licenseSettingsList)
        End Get
    End Property

    Public ReadOnly Property WListSystemSettings As List(Of SettingWrapper)
        Get
            WListSystemSettings = GetWrappedSettingList(systemSettingsList)
        End Get
    End Property

    Public ReadOnly Property ListUserSettings As List(Of PcdmisSettings.Setting)
        Get
            ' Returns the inherited List object itself, not a copy, so changes made through this
            ' property change the handler's list directly.
            ListUserSettings = userSettingsList
        End Get
    End Property

    Public ReadOnly Property ListLicenseSettings As List(Of PcdmisSettings.Setting)
        Get
            ListLicenseSettings = licenseSettingsList
        End Get
    End Property

    Public ReadOnly Property ListSystemSettings As List(Of PcdmisSettings.Setting)
        Get
            ListSystemSettings = systemSettingsList
        End Get
    End Property

    Public ReadOnly Property ListDefaultSettings As List(Of PcdmisSettings.Setting)
        Get
            ListDefaultSettings = defaultSettingsList
        End Get
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Wraps each Setting, in order, into a SettingWrapper and returns the new list; a Nothing
    ''' argument gives an empty list and no message.
    ''' </summary>
    Public Function GetWrappedSettingList(_SettingList As List(Of PcdmisSettings.Setting)) As List(Of SettingWrapper)
        Dim WrappedSettingList As New List(Of SettingWrapper)
        Dim strLogMsg As String = String.Format("{0} - {1}", ConstClassName, "GetWrappedSettingList")
        Try
            ' - Check
            If IsNothing(_SettingList) = False Then
                Dim mySettingWrapped As SettingWrapper
                For Each mySetting As PcdmisSettings.Setting In _SettingList
                    ' - Wrapp setting
                    mySettingWrapped = New SettingWrapper(mySetting)
                    WrappedSettingList.Add(mySettingWrapped)
                Next
            End If
        Catch ex As Exception
            ' After an exception the wrappers built so far are still returned, so the caller gets
            ' a partial list rather than Nothing.
            Windows.MessageBox.Show(ex.Message, strLogMsg, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        GetWrappedSettingList = WrappedSettingList
    End Function

    ' - GetPCDVersionStringFromExecutable
    Public Shared Function GetPCDVersionStringFromExecutable(ByVal PcdExecutable As String, ByRef OutValue As String) As Boolean
        Dim bIsOk As Boolean = False
        Dim strLogMsg As String = String.Format("{0} - {1}", ConstClassName, "GetPCDVersionStringFromExecutable")

        Try
            Dim aPCDVersionString As String = String.Empty
            Dim pcdInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(PcdExecutable)
            ' The major part selects the naming scheme for the result. For example, 2013.2.0.345
            ' gives "2013MR2_Build345" and 2019.1.0.0 gives "2019 R1".
            Select Case pcdInfo.FileMajorPart
                ' Exit Function here returns False with no message, and OutValue keeps whatever
                ' the caller passed in.
                Case 0
                    ' - Do nothing
                    Exit Function
                Case 2010
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        ' For 2010, minor parts 0 to 2, and any minor above 11, leave just the
                        ' year.
                        Case 0
                        Case 1
                        Case 2
                        Case 3 To 5
                            ' No space is inserted, so 2010.4 gives "2010MR1", unlike the registry
                            ' string below.
                            aPCDVersionString &= "MR1"
                        Case 6 To 8
                            aPCDVersionString &= "MR2"
                        Case 9 To 11
                            aPCDVersionString &= "MR3"
                    End Select
                Case 2011 To 2013
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 0
                        Case 1
                            aPCDVersionString &= "MR1"
                        Case 2
                            aPCDVersionString &= "MR2"
                        Case 3
                            aPCDVersionString &= "MR3"
                    End Select
                Case 2014
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 0
                        Case 1
                            ' For 2014, only minor 1 gets a suffix (".1"); minor 0 stays "2014".
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                    End Select
                Case 2015
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 0
                            ' For 2015 and 2016, minor 0 is written out too, giving "2015.0";
                            ' minors above 1 leave just the year.
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                        Case 1
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                    End Select
                Case 2016
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 0
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                        Case 1
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                    End Select
                Case 2017 To 2020
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 1
                            ' For 2017 to 2020, minor 0 stays "2017" while minor 2 gives "2019
                            ' R2", with a space before the R.
                            aPCDVersionString = aPCDVersionString & " " & "R" & CType(pcdInfo.FileMinorPart, String)
                        Case 2
                            aPCDVersionString = aPCDVersionString & " " & "R" & CType(pcdInfo.FileMinorPart, String)
                    End Select
                Case Is >= 2021
                    aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                    Select Case pcdInfo.FileMinorPart
                        Case 1
                            ' 2021 and later use a dot, so minor 2 gives "2021.2"; minor 0 leaves
                            ' just the year.
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                        Case 2
                            aPCDVersionString = aPCDVersionString & "." & CType(pcdInfo.FileMinorPart, String)
                    End Select
                    ' - Works for 2021 R2, also 2022.2
                Case Else
                    ' Only majors 1 through 2009 arrive here, because 0 and 2010 upward are
                    ' handled above and FileMajorPart is never negative.
                    MessageBox.Show("Not yet supported PC-DMIS version: " & CType(pcdInfo.FileMajorPart, String), strLogMsg, MessageBoxButton.OK, MessageBoxImage.Error)
                    bIsOk = False
                    Exit Function
            End Select
            ' The build suffix comes from the private (fourth) part only and is left off when that
            ' part is 0.
            If pcdInfo.FilePrivatePart <> 0 Then
                aPCDVersionString = aPCDVersionString & "_" & "Build" & CType(pcdInfo.FilePrivatePart, String)
            End If
            OutValue = aPCDVersionString
            bIsOk = True
        Catch ex As Exception
            ' A missing or unreadable file makes GetVersionInfo throw; the message is shown and
            ' the function returns False.
            MessageBox.Show(ex.Message, strLogMsg, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        GetPCDVersionStringFromExecutable = bIsOk
    End Function

    ' - GetPCDRegistryStringFromExecutable
    Public Shared Function GetPCDRegistryStringFromExecutable(ByVal PcdExecutable As String, ByRef Outval As String) As Boolean
        Dim bIsOk As Boolean = False
        Dim strLogMsg As String = String.Format("{0} - {1}", ConstClassName, "GetPCDRegistryStringFromExecutable")

        Try
            Dim aPCDVersionString As String = String.Empty
            Dim pcdInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(PcdExecutable)
            ' A major part of 0 leaves Outval untouched and returns False without a message.
            If pcdInfo.FileMajorPart = 0 Then
            Else
                Select Case pcdInfo.FileMajorPart
                    Case 1
                        ' Major 1 is rejected silently, before the unsupported-version message
                        ' below.
                        Return False
                    Case 2010
                        Select Case pcdInfo.FileMinorPart
                            ' For 2010, minor parts 0 to 8 and 12 leave the string empty; Outval
                            ' is still set to that empty text and the function returns True.
                            Case 0 To 8
                            Case 9 To 11
                                aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                                ' A space goes before "MR" here, for example "2010 MR3", where the
                                ' display version gives "2010MR3".
                                aPCDVersionString &= " " & "MR3"
                            Case 12
                        End Select
                    Case 2011 To 2013
                        aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                        Select Case pcdInfo.FileMinorPart
                            Case 0
                            Case 1
                                aPCDVersionString &= " " & "MR1"
                            Case 2
                                aPCDVersionString &= " " & "MR2"
                            Case 3
                                aPCDVersionString &= " " & "MR3"
                        End Select
                    Case 2014
                        aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                        Select Case pcdInfo.FileMinorPart
                            Case 0
                            Case 1
                                ' Only 2014 minor 1 gets ".1"; minor 0 stays "2014".
                                aPCDVersionString &= ".1"
                        End Select
                    Case 2015 To 2016
                        aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                        Select Case pcdInfo.FileMinorPart
                            Case 0
                                ' For 2015 and 2016, minor 0 gives "2015.0", minor 1 gives ".1",
                                ' and minor 2 leaves just the year.
                                aPCDVersionString &= ".0"
                            Case 1
                                aPCDVersionString &= ".1"
                            Case 2
                        End Select
                    Case 2017 To 2020
                        aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                        Select Case pcdInfo.FileMinorPart
                            Case 0
                            Case 1
                                ' For 2017 to 2020, minor 1 gives "2018 R1"; minor 0 stays "2018".
                                aPCDVersionString &= " R" & CType(pcdInfo.FileMinorPart, String)
                            Case 2
                                aPCDVersionString &= " R" & CType(pcdInfo.FileMinorPart, String)
                        End Select
                    Case Is >= 2021
                        aPCDVersionString = CType(pcdInfo.FileMajorPart, String)
                        Select Case pcdInfo.FileMinorPart
                            Case 0
                            Case 1
                                aPCDVersionString &= ".1"
                            Case 2
                                aPCDVersionString &= ".2"
                        End Select
                    Case Else
                        ' Majors 2 through 2009 reach this branch; the caption is fixed text
                        ' rather than strLogMsg.
                        MessageBox.Show("Not yet supported PC-DMIS version: " & CType(pcdInfo.FileMajorPart, String), "PCDInfo - GetTheRegistryString()", MessageBoxButton.OK, MessageBoxImage.Error)
                        bIsOk = False
                        Exit Function
                End Select
                ' No build suffix is added, so builds of the same release share one registry
                ' string.
                Outval = aPCDVersionString
                bIsOk = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, strLogMsg, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        GetPCDRegistryStringFromExecutable = bIsOk
    End Function
#End Region
End Class
