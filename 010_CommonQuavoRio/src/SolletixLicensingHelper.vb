' Checks whether named license options are licensed by calling SolletixLicensing.dll through
' reflection. The library is loaded at run time from the entry executable's folder. Three lazily
' created instances (Default, Dongle, LMS) each hold their own loaded assembly and resolved types.
' Every check runs in the same order. First an Init overload invokes the library's static Init to
' pick an LMS server or the dongle. Then GetOptions copies the library's option objects into
' LicenseOptionHelper wrappers. Finally the caller filters those by isLicensed and matches an
' exact option name. Trace output logs each step, and failures end in a message box with False or
' Nothing.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

Imports System.Runtime.InteropServices
Imports System.Windows


''' <summary>
''' Wraps SolletixLicensing.dll, loaded by reflection from the executable's folder, to answer whether
''' named license options are licensed on an LMS server or a dongle. Every public method catches its
''' own exceptions, shows them in a message box and returns False or Nothing instead of throwing.
''' </summary>
Public Class SolletixLicensingHelper
    ''' <summary>
    ''' Specifies the MAX_PATH constant so that the DLL knows how large of a buffer to allocate when
    ''' reading the registry value.
    ''' </summary>
    Private Const MAX_PATH As Integer = 260
    ''' <summary>
    '''Reads the registry value.
    ''' </summary>
    ''' <param name="regKey"></param>
    ''' <param name="size">Should be set to MAX_PATH (260) which is the maximum length of the reg key value string to read.</param>
    ''' <returns>0 if successful or non-zero if it fails.</returns>
    <DllImport("pcdutilities.dll", EntryPoint:="GetProductRegistryKey", CallingConvention:=CallingConvention.Cdecl)> _
    Public Shared Function GetProductRegistryKey(
        <MarshalAs(UnmanagedType.LPTStr)> ByVal regKey As String, _
        ByVal size As UInt32) As Integer
    End Function


    ''' <summary>
    ''' Shared across all three instances. Init(regkey) sets it from configuration, and the dongle
    ''' paths set it to False. Init(regkey) is the only method that passes it on to the library, as
    ''' the first Init argument.
    ''' </summary>
    Private Shared _bUseLMS As Boolean
    ''' <summary>
    ''' Set once per instance by LoadAssembly. It stays Nothing when SolletixLicensing.dll is not
    ''' beside the executable. GetSolletixLicensingType then ends in its catch block, shows a
    ''' warning and returns Nothing, so every caller stops at its type check.
    ''' </summary>
    Private _solletixLicensingAss As Assembly = Nothing
    ''' <summary>
    ''' Resolved once per instance and cached; a new instance, as made by the dongle checks,
    ''' resolves it again from its own loaded assembly.
    ''' </summary>
    Private _solletixLicensingType As Type = Nothing
    ''' <summary>
    ''' Cleared and resolved again on each call of GetSolletixLicensingoptionType, so its value only
    ''' lasts until the next call.
    ''' </summary>
    Private _solletixLicensingOptionType As Type = Nothing

    ''' <summary>
    ''' Backing field for Default; IsMTAConverterLizensePresent assigns a fresh instance here
    ''' directly, so later reads of Default return that replacement.
    ''' </summary>
    Shared _default As SolletixLicensingHelper = Nothing
    ''' <summary>
    ''' Created on first read. IsDMISConverterLicensePresent, IsMTAConverterLizensePresent,
    ''' IsBMWConverterLizensePresent and the LMS branch of IsLicenseOptionPresent all read options
    ''' through this instance.
    ''' </summary>
    Public Shared ReadOnly Property [Default]() As SolletixLicensingHelper
        Get
            If _default Is Nothing Then
                _default = New SolletixLicensingHelper
            End If
            Return _default
        End Get
    End Property
    ''' <summary>
    ''' Backing field for Dongle; IsLizensePresentOnDongle replaces it with a new instance before
    ''' each check.
    ''' </summary>
    Shared _Dongle As SolletixLicensingHelper = Nothing
    ''' <summary>
    ''' Created on first read. It is initialised by InitDongle or InitHasp and read by the DONGLE
    ''' branch of IsLicenseOptionPresent.
    ''' </summary>
    Public Shared ReadOnly Property Dongle() As SolletixLicensingHelper
        Get
            If _Dongle Is Nothing Then
                _Dongle = New SolletixLicensingHelper
            End If
            Return _Dongle
        End Get
    End Property
    ''' <summary>
    ''' Backing field for LMS, created lazily like the others.
    ''' </summary>
    Shared _LMS As SolletixLicensingHelper = Nothing
    ''' <summary>
    ''' Only IsMTAConverterLizensePresentOnLMS uses this instance, and only to call InitLMS. The
    ''' option list for the LMS case is then read through Default.
    ''' </summary>
    Public Shared ReadOnly Property LMS() As SolletixLicensingHelper
        Get
            If _LMS Is Nothing Then
                _LMS = New SolletixLicensingHelper
            End If
            Return _LMS
        End Get
    End Property
    ''' <summary>
    ''' Wraps the shared flag; setting it affects every instance at once because the field is
    ''' Shared.
    ''' </summary>
    Public Shared Property bUseLMS() As Boolean
        Get
            Return _bUseLMS
        End Get
        Set(ByVal value As Boolean)
            _bUseLMS = value
        End Set
    End Property


    ''' <summary>
    ''' Initialises Default from the registry key's settings, then returns False if the library's
    ''' SolletixLicense or LicenseOption type cannot be resolved.
    ''' </summary>
    Public Shared Function IsDMISConverterLicensePresent(ByVal regkey As String) As Boolean
        Dim result As Boolean = False


        Try
            ' Init(regkey) looks up the LMS flag and server list for this key and calls the
            ' library's Init with them. The type checks below therefore run against an already
            ' loaded assembly.
            SolletixLicensingHelper.[Default].Init(regkey)

            ' A Nothing here means the assembly could not be loaded or does not contain
            ' SolletixLicensing.SolletixLicense; both end the check with False.
            Dim solletixLicensingType As Type = SolletixLicensingHelper.[Default].GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then
                Return False
            End If
            Dim SolletixLicensingOptionType As Type = SolletixLicensingHelper.[Default].GetSolletixLicensingoptionType()
            If SolletixLicensingOptionType Is Nothing Then
                Return False
            End If

            Dim LicenseOptions_PCDMIS_DCI As New List(Of LicenseOptionHelper)
            ' Each GetOptions call asks the library for one product and option-type pair. Because
            ' the list is passed ByRef, the caller's variable ends up holding the filtered,
            ' name-sorted list that GetOptions builds.
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.DCI, LicenseOptions_PCDMIS_DCI)
            Dim LicenseOptions_PCDMIS_DCT As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.DCT, LicenseOptions_PCDMIS_DCT)
            Dim LicenseOptions_PCDMIS_LASER_PROBE As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.LASER_PROBE, LicenseOptions_PCDMIS_LASER_PROBE)


            Dim LicenseOptions_PCDMISNONE As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.NONE, LicenseOptions_PCDMIS_DCT)
            Dim LicenseOptions_PCDMIS_NUM_TYPES As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.NUM_TYPES, LicenseOptions_PCDMIS_NUM_TYPES)
            Dim LicenseOptions_PCDMIS_STANDALONE_OPTION As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_PCDMIS_STANDALONE_OPTION)
            Dim LicenseOptions_PCDMIS_VISION_PROBE As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.VISION_PROBE, LicenseOptions_PCDMIS_VISION_PROBE)


            Dim LicenseOptions_STANDALONE_OPTION As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.NUM_PRODUCTS, OptionType.STANDALONE_OPTION, LicenseOptions_STANDALONE_OPTION)
            Dim LicenseOptions_Planner_All As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PLANNER, OptionType.NUM_TYPES, LicenseOptions_Planner_All)


            ' GetMethod by name alone throws AmbiguousMatchException if the library type has more
            ' than one ModuleIsLicensed overload. That exception lands in the catch block below,
            ' which shows it and returns False.
            Dim mi As MethodInfo = solletixLicensingType.GetMethod("ModuleIsLicensed")
            If mi IsNot Nothing Then
                Dim d1 As Type = GetType(List(Of ))
                Dim combinedType As Type = d1.MakeGenericType(SolletixLicensingOptionType)
                ' The method is invoked as a static member (target Nothing) with two integer
                ' arguments. Its boxed result goes through CBool, so a Nothing result becomes
                ' False.
                result = CBool(mi.Invoke(Nothing, New Object() {139, 0}))
                Return result
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any failure above, including a library exception wrapped in
            ' TargetInvocationException, is shown to the user. The result keeps its last value,
            ' which is False unless the invoke already completed.
            MessageBox.Show(ex.Message, String.Format("{0} - {1}", "SolletixLicensingHelper", "IsDMISConverterLicensePresent"), MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Checks one standalone option in two stages. It first reads the source named in the registry
    ''' configuration through Default. If that fails to find the option, it replaces Default with a
    ''' fresh instance and searches the dongle.
    ''' </summary>
    Public Shared Function IsMTAConverterLizensePresent(ByVal sLizenseOption As String, ByVal regkey As String) As Boolean
        Dim result As Boolean = False


        Try
            Trace.WriteLine(String.Format("{0} - {1}({2}, {3})", "SolletixLicensingHelper", "IsMTAConverterLizensePresent", sLizenseOption, regkey))
            ' Init(regkey) decides whether the first stage reads an LMS server or not, from the
            ' configuration stored under regkey.
            SolletixLicensingHelper.[Default].Init(regkey)

            Dim LicenseOptions_PCDMIS_STANDALONE_OPTION As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_PCDMIS_STANDALONE_OPTION)

            ' Look for MTA_License in Licensed Product LMS options list
            Dim LicenseLook As LicenseOptionHelper = Nothing
            Dim License As LicenseOptionHelper = Nothing
            Trace.WriteLine("Licensed Options are:")
            ' Only licensed options are kept, so a name that exists but is unlicensed counts as
            ' not found.
            Dim LicenseOptionsLicensed As List(Of LicenseOptionHelper) = LicenseOptions_PCDMIS_STANDALONE_OPTION.Where(Function(x) x.isLicensed = True).ToList()
            For Each License In LicenseOptionsLicensed
                ' Numbers entries from 1 and pads to two characters; for example, the third
                ' licensed option is logged as " 3 - " followed by its name.
                Trace.WriteLine((LicenseOptionsLicensed.IndexOf(License) + 1).ToString.PadLeft(2) & " - " & License.OptionName)
            Next
            ' String.Equals is ordinal and case-sensitive. SingleOrDefault throws
            ' InvalidOperationException if two licensed options share the name; the catch then
            ' shows it and the method returns False without trying the dongle.
            LicenseLook = LicenseOptionsLicensed.Where(Function(x) String.Equals(x.OptionName, sLizenseOption)).SingleOrDefault()
            If LicenseLook IsNot Nothing Then
                Trace.WriteLine(String.Format("{0}, {1}, IsLicensed = {2}", LicenseLook.OptionName, LicenseLook.OptionTypeName, LicenseLook.isLicensed))
            End If

            ' A match here returns at once, so the dongle is never initialised when the first
            ' stage succeeds.
            If LicenseLook IsNot Nothing AndAlso LicenseLook.isLicensed Then
                Trace.WriteLine(sLizenseOption & " was found on LMS Server")
                result = True
                Return result
            End If
            ' If MTA_License wasn't found in LMS system 
            ' Look in Dongle
            Trace.WriteLine("Looking for the MTA_License on Dongle")

            ' Replacing the shared Default gives the dongle search a new instance, which loads the
            ' assembly and resolves the library type again. Every later caller of Default also
            ' gets this dongle-initialised instance.
            SolletixLicensingHelper._default = New SolletixLicensingHelper()
            ' Clears the shared LMS flag before InitHasp. InitHasp does not read this flag; it
            ' passes False to the library on its own.
            SolletixLicensingHelper.bUseLMS = False
            ' InitHasp calls the library's Init with False and a second argument left as Nothing.
            SolletixLicensingHelper.Default.InitHasp()
            Dim LicenseOptions_LMS_on_Dongle As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_LMS_on_Dongle)

            ' Look for MTA_License in dongle
            Trace.WriteLine("Licensed Options on Dongle are:")
            Dim LicenseOptionsLicensedOnDongle As New List(Of LicenseOptionHelper)


            ' Builds the licensed subset by hand and logs only the option names, without the
            ' numbering used in the first stage.
            For Each License In LicenseOptions_LMS_on_Dongle
                If License.isLicensed Then
                    LicenseOptionsLicensedOnDongle.Add(License)
                    Trace.WriteLine(License.OptionName)
                End If
            Next
            ' The first exact, case-sensitive name match wins and the loop stops. Duplicates do
            ' not throw here, unlike the SingleOrDefault lookup in the first stage.
            For Each License In LicenseOptionsLicensedOnDongle
                If [String].Equals(License.OptionName, sLizenseOption) AndAlso License.isLicensed Then
                    LicenseLook = License
                    Dim indexOfMTA_License As Integer = LicenseOptionsLicensedOnDongle.IndexOf(LicenseLook)
                    Trace.WriteLine(sLizenseOption & "MTA_License was found on Dongle")
                    Exit For
                End If
            Next
            ' LicenseLook can only be non-Nothing here if the dongle loop found a match, because a
            ' first-stage match would already have returned.
            If LicenseLook IsNot Nothing AndAlso LicenseLook.isLicensed AndAlso LicenseLook.isLicensed Then
                Trace.WriteLine("MTA_License was found")
                result = True
                Return result
            End If
            ' Reached when neither source has the option licensed; the method returns False.
            Trace.WriteLine("MTA_License was not found")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsMTAConverterLizensePresent()", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Reports each source through the ByRef Nullable outputs. The dongle output is written only
    ''' when the dongle is actually checked; otherwise it keeps whatever value the caller passed in.
    ''' </summary>
    Public Shared Function IsMTAConverterLizensePresentLMSOrDongle(ByVal lizensOption As String,
                                                                   ByVal useLMSLicensing As Boolean,
                                                                   ByVal lmsLicenseServers As String,
                                                                   ByVal fullNameMyHaspDLL As String,
                                                                   ByRef outIsMTALicensePresentOnLMS As Nullable(Of Boolean),
                                                                   ByRef outIsMTALicensePresentOnDongle As Nullable(Of Boolean)) As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "IsMTAConverterLizensePresentLMSOrDongle")
        Try
            Trace.WriteLine(currentMethodInfo)
            Trace.WriteLine(String.Format("{0} - lizensOption = {1}", "IsMTAConverterLizensePresentLMSOrDongle", lizensOption))
            Trace.WriteLine(String.Format("{0} - useLMSLicensing = {1}", "IsMTAConverterLizensePresentLMSOrDongle", useLMSLicensing))
            Trace.WriteLine(String.Format("{0} - lmsLicenseServers = {1}", "IsMTAConverterLizensePresentLMSOrDongle", lmsLicenseServers))
            Trace.WriteLine(String.Format("{0} - fullNameMyHaspDLL = {1}", "IsMTAConverterLizensePresentLMSOrDongle", fullNameMyHaspDLL))

            '' check the LMS 
            outIsMTALicensePresentOnLMS = SolletixLicensingHelper.IsMTAConverterLizensePresentOnLMS(lizensOption, lmsLicenseServers)
            ' The LMS check always runs first, even when useLMSLicensing is False, so the LMS
            ' output is always assigned a value.
            Trace.WriteLine(String.Format("{0} - outIsMTALicensePresentOnLMS = {1}", "IsMTAConverterLizensePresentLMSOrDongle", outIsMTALicensePresentOnLMS))
            ' The dongle is checked when LMS licensing is off or the LMS check was False. For
            ' example, useLMSLicensing True with an LMS result of True skips the dongle.
            ' useLMSLicensing False with an LMS result of True still checks it.
            If Not useLMSLicensing OrElse Not outIsMTALicensePresentOnLMS Then
                '' check the Dongle
                outIsMTALicensePresentOnDongle = SolletixLicensingHelper.IsMTAConverterLizensePresentOnDongle(lizensOption, fullNameMyHaspDLL)
                ' Nullable values are formatted as empty text when they hold Nothing, so an
                ' unchecked source shows as blank in the trace.
                Trace.WriteLine(String.Format("{0} - outIsMTALicensePresentOnDongle = {1}", "IsMTAConverterLizensePresentLMSOrDongle", outIsMTALicensePresentOnDongle))
            End If

            '' evaluate results
            If Not outIsMTALicensePresentOnDongle Is Nothing AndAlso outIsMTALicensePresentOnDongle Then
                result = True
            ElseIf (Not outIsMTALicensePresentOnLMS Is Nothing AndAlso outIsMTALicensePresentOnLMS) Then
                result = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Points the Dongle instance's library at the given dongle DLL path, then looks up the option
    ''' through the DONGLE branch of IsLicenseOptionPresent.
    ''' </summary>
    Public Shared Function IsMTAConverterLizensePresentOnDongle(ByVal sLizenseOption As String, ByVal fullPathToMyHaspDLL As String) As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "IsMTAConverterLizensePresentOnDongle")
        Try
            Trace.WriteLine(String.Format("{0} - {1}({2}, {3})", "SolletixLicensingHelper", "IsMTAConverterLizensePresentOnDongle", sLizenseOption, fullPathToMyHaspDLL))
            ' InitDongle invokes the library's Init with False and the full path, so the library
            ' is told not to use LMS and where the dongle DLL is.
            SolletixLicensingHelper.Dongle.InitDongle(fullPathToMyHaspDLL)
            result = SolletixLicensingHelper.IsLicenseOptionPresent(sLizenseOption, ENUM_READ_LICENSE.DONGLE)
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Points the library at the given LMS server list through the LMS instance, then reads options
    ''' through the LMS branch of IsLicenseOptionPresent.
    ''' </summary>
    Public Shared Function IsMTAConverterLizensePresentOnLMS(ByVal sLizenseOption As String, ByVal LicenseServer As String) As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "IsMTAConverterLizensePresentOnLMS")
        Try
            Trace.WriteLine(String.Format("{0} - {1}({2}, {3})", "SolletixLicensingHelper", "IsMTAConverterLizensePresentOnLMS", sLizenseOption, LicenseServer))
            ' InitLMS invokes the library's static Init with True and the server names.
            SolletixLicensingHelper.LMS.InitLMS(LicenseServer)
            ' The LMS branch of IsLicenseOptionPresent reads through Default rather than the LMS
            ' instance that was just initialised.
            result = SolletixLicensingHelper.IsLicenseOptionPresent(sLizenseOption, ENUM_READ_LICENSE.LMS)
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Reads the PCDMIS standalone options from one source and reports whether an exact,
    ''' case-sensitive name is both present and licensed. ReadLicenseFrom chooses only which helper
    ''' instance is read; it does not initialise the library.
    ''' </summary>
    Public Shared Function IsLicenseOptionPresent(ByVal optionName As String, ByVal ReadLicenseFrom As ENUM_READ_LICENSE) As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "IsLicenseOptionPresent")
        Try
            Trace.WriteLine(currentMethodInfo)
            Dim LicenseLook As LicenseOptionHelper = Nothing
            Dim LicenseOptions_PCDMIS_STANDALONE_OPTION As New List(Of LicenseOptionHelper)
            Dim LicenseOptions_All_in_Category_PCDMIS_STANDALONE_OPTION As New List(Of List(Of List(Of LicenseOptionHelper)))
            Dim LicenseOptionsLicensed As List(Of LicenseOptionHelper)
            ' DONGLE reads through the Dongle instance; every other value, including LMS, falls to
            ' Default.
            Select Case ReadLicenseFrom
                Case ENUM_READ_LICENSE.DONGLE
                    SolletixLicensingHelper.Dongle.GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_PCDMIS_STANDALONE_OPTION)
                Case Else
                    SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_PCDMIS_STANDALONE_OPTION)
            End Select

            ' Only licensed entries are kept, so the later isLicensed test on the match is always
            ' True when a match exists.
            LicenseOptionsLicensed = LicenseOptions_PCDMIS_STANDALONE_OPTION.Where(Function(x) x.isLicensed = True).ToList()
            ' An empty licensed list is logged separately, which shows in the trace whether
            ' nothing was licensed or the named option was missing.
            If LicenseOptionsLicensed.Count = 0 Then
                Trace.WriteLine(String.Format("NO LicenseOptionsLicensed were found on {0} (LicenseOptionsLicensed.Count = 0)", ReadLicenseFrom.ToString()))
            Else
                Trace.WriteLine(String.Format("Licensed options on {0} are:", ReadLicenseFrom.ToString()))
            End If
            For Each License As LicenseOptionHelper In LicenseOptionsLicensed
                Trace.WriteLine((LicenseOptionsLicensed.IndexOf(License) + 1).ToString.PadLeft(2) & " - " & License.OptionName)
            Next
            ' SingleOrDefault throws InvalidOperationException when two licensed options share the
            ' name; the catch then reports it and the method returns False.
            LicenseLook = LicenseOptionsLicensed.Where(Function(x) String.Equals(x.OptionName, optionName)).SingleOrDefault()
            If LicenseLook IsNot Nothing Then
                Trace.WriteLine(String.Format("{0}, {1}, IsLicensed = {2}", LicenseLook.OptionName, LicenseLook.OptionTypeName, LicenseLook.isLicensed))
            End If
            If LicenseLook IsNot Nothing AndAlso LicenseLook.isLicensed Then
                Trace.WriteLine(String.Format("{0} was found on {1}", optionName, ReadLicenseFrom))
                result = True
                ' Exit Try leaves the block with result True and skips the not-found trace below.
                Exit Try
            End If
            Trace.WriteLine(String.Format("{0} was NOT found on {1}", optionName, ReadLicenseFrom))
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Searches only the dongle for one standalone option. It resets the shared Dongle instance and
    ''' the LMS flag first, so every call starts from a newly loaded assembly.
    ''' </summary>
    Public Shared Function IsLizensePresentOnDongle(ByVal sOptionName As String) As Boolean
        Dim result As Boolean = False
        Dim LicenseLook As LicenseOptionHelper = Nothing
        Dim License As LicenseOptionHelper = Nothing
        Try
            Trace.WriteLine("Shared Function IsMTAConverterLizensePresent() As Boolean")

            SolletixLicensingHelper._Dongle = New SolletixLicensingHelper()
            SolletixLicensingHelper.bUseLMS = False
            ' InitHasp calls the library's Init with False and Nothing, which differs from
            ' InitDongle, where a DLL path is passed.
            SolletixLicensingHelper.[Dongle].InitHasp()

            Dim LicenseOptions_PCDMIS_STANDALONE_OPTION As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Dongle].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, LicenseOptions_PCDMIS_STANDALONE_OPTION)

            Trace.WriteLine("Licensed Options are:")
            Dim LicenseOptionsLicensed As New List(Of LicenseOptionHelper)
            ' Copies licensed entries into a separate list, then logs their names in a second
            ' pass.
            For Each License In LicenseOptions_PCDMIS_STANDALONE_OPTION
                If License.isLicensed Then
                    LicenseOptionsLicensed.Add(License)
                End If
            Next
            For Each License In LicenseOptionsLicensed
                Trace.WriteLine(License.OptionName)
            Next
            ' The first exact, case-sensitive name match is taken and the loop stops; since the
            ' list holds only licensed entries, the match is always licensed.
            For Each License In LicenseOptionsLicensed
                If [String].Equals(License.OptionName, sOptionName) Then
                    LicenseLook = License
                    Dim indexOfMTA_License As Integer = LicenseOptionsLicensed.IndexOf(LicenseLook)
                    If LicenseLook Is Nothing Then

                    Else
                        Trace.WriteLine(License.OptionName & ", IsLicensed = " & License.isLicensed)
                    End If
                    Exit For
                End If
            Next
            ' True only when a licensed option with exactly this name was found on the dongle.
            If LicenseLook IsNot Nothing AndAlso LicenseLook.isLicensed Then
                Trace.WriteLine(sOptionName & " was found")
                result = True
                Return result
            End If
            Trace.WriteLine(sOptionName & " was not found")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsLizensePresentOnDongle()", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads the DCT options of PCDMIS from the source configured under regkey and tests one fixed
    ''' option name.
    ''' </summary>
    Public Shared Function IsBMWConverterLizensePresent(ByVal regkey As String) As Boolean
        Dim result As Boolean = False
        Try
            SolletixLicensingHelper.[Default].Init(regkey)
            Dim LicenseOptions_PCDMIS_DCT As New List(Of LicenseOptionHelper)
            SolletixLicensingHelper.[Default].GetOptions(Product.PCDMIS, OptionType.DCT, LicenseOptions_PCDMIS_DCT)

            Dim LicenseLook As LicenseOptionHelper = Nothing
            Dim License As LicenseOptionHelper = Nothing
            ' Unlike the other checks, this scans every DCT option, licensed or not. It takes the
            ' first one with the exact name and only then tests isLicensed, so an unlicensed match
            ' gives False.
            For Each License In LicenseOptions_PCDMIS_DCT
                If [String].Equals(License.OptionName, "BMW Translator") Then
                    LicenseLook = License
                    Dim indexOfBMWlicensed As Integer = LicenseOptions_PCDMIS_DCT.IndexOf(LicenseLook)
                    Exit For
                End If
            Next
            If LicenseLook IsNot Nothing AndAlso LicenseLook.isLicensed Then
                result = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsBMWConverterLizensePresent()", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the library's LicenseOption type, or Nothing when the assembly or type is
    ''' unavailable. GetOptions uses it to build the list the library fills.
    ''' </summary>
    Private Function GetSolletixLicensingoptionType() As Type
        Dim result As Type = Nothing
        Try
            Trace.WriteLine("GetSolletixLicensingoptionType()")
            ' Clearing the field means the block below runs on each call, loading the assembly if
            ' needed and resolving the type again.
            _solletixLicensingOptionType = Nothing
            If _solletixLicensingOptionType Is Nothing Then
                Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType Is Nothing")
                ' LoadAssembly returns False only after an exception; a missing DLL still passes
                ' this test, and then the Else branch below logs the empty assembly.
                If LoadAssembly() = False Then
                    Trace.WriteLine("GetSolletixLicensingoptionType() LoadAssembly is Nothing")
                    result = Nothing
                    Return result
                End If

                If _solletixLicensingAss IsNot Nothing Then
                    ' Assembly.GetType(String) returns Nothing for an unknown type name rather
                    ' than throwing, and that Nothing is traced and returned.
                    _solletixLicensingOptionType = _solletixLicensingAss.GetType("SolletixLicensing.LicenseOption")
                Else
                    Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingAss Is Nothing")

                End If
            End If
            If _solletixLicensingOptionType Is Nothing Then
                Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType Is Nothing")
            Else
                Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType = " & _solletixLicensingOptionType.ToString())
            End If

            result = _solletixLicensingOptionType
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSolletixLicensingoptionType", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Returns the library's SolletixLicense type, cached per instance after the first successful
    ''' lookup. Callers are expected to have called LoadAssembly first, because this method reads
    ''' _solletixLicensingAss without loading it.
    ''' </summary>
    Private Function GetSolletixLicensingType() As Type
        Dim result As Type = Nothing
        Try
            Trace.WriteLine("SolletixLicensingHelper - GetSolletixLicensingType()")

            If _solletixLicensingType Is Nothing Then
                ' A Nothing assembly makes this call throw. The catch shows a warning and the
                ' method returns Nothing, so callers stop at their type checks.
                _solletixLicensingType = _solletixLicensingAss.[GetType]("SolletixLicensing.SolletixLicense")
            End If
            If _solletixLicensingType Is Nothing Then
                Trace.WriteLine("GetSolletixLicensingType = _solletixLicensingType Is Nothing")
            Else
                Trace.WriteLine("GetSolletixLicensingType _solletixLicensingType = " & _solletixLicensingType.ToString())
            End If
            result = _solletixLicensingType
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSolletixLicensingType", MessageBoxButton.OK, MessageBoxImage.Warning)
        Finally
            ' The Finally trace is written on both the success and the exception path.
            Trace.WriteLine("GetSolletixLicensingType = Finally")
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Loads SolletixLicensing.dll from the entry executable's folder into this instance.
    ''' </summary>
    Private Function LoadAssembly() As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "LoadAssembly")
        Trace.WriteLine(currentMethodInfo)
        Dim sAssToLoad As String = String.Empty
        Dim sExePath As String = String.Empty
        Try
            ' Loading happens once per instance; a new instance, as created by the dongle checks,
            ' loads the file again.
            If _solletixLicensingAss Is Nothing Then
                ' GetEntryAssembly returns Nothing when the process was not started from a managed
                ' executable. The resulting exception lands in the catch and makes this method
                ' return False.
                Dim entryAssemblyLocation As String = Assembly.GetEntryAssembly().Location
                Trace.WriteLine(String.Format("{0}() GetEntryAssembly - {1}", "LoadAssembly", entryAssemblyLocation))
                sExePath = Path.GetDirectoryName(entryAssemblyLocation)
                Trace.WriteLine(String.Format("{0}() sExePath - {1}", "LoadAssembly", sExePath))
                ' The file name is appended to the folder with a backslash, so the DLL must sit
                ' directly in the executable's folder.
                sAssToLoad = sExePath & "\SolletixLicensing.dll"
                If File.Exists(sAssToLoad) Then
                    Trace.WriteLine(String.Format("{0}() sAssToLoad - {1}", "LoadAssembly", sAssToLoad))
                    ' Assembly.LoadFile loads by exact path, so a copy of the library elsewhere on
                    ' the probing path is not used.
                    _solletixLicensingAss = Assembly.LoadFile(sAssToLoad)
                End If
            End If
            ' True is returned whether or not SolletixLicensing.dll exists, and only an exception makes
            ' this False. A missing file therefore leaves _solletixLicensingAss as Nothing while the
            ' result is still True.
            result = True
        Catch ex As Exception
            ' The warning includes the path that was tried; it is empty when the failure happened
            ' before the path was built.
            MessageBox.Show(ex.Message & System.Environment.NewLine & System.Environment.NewLine & sAssToLoad, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Invokes the library's static Init with False and Nothing, after making sure the assembly and
    ''' SolletixLicense type are available.
    ''' </summary>
    Public Sub Init(ByVal IsSearchOnDongle As Boolean)
        Dim solletixLicensingType As Type

        Try
            Trace.WriteLine("Init()")
            If LoadAssembly() = False Then Return
            solletixLicensingType = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return
            Trace.WriteLine(solletixLicensingType.Assembly.CodeBase)

            ' New Object(1) has an upper bound of 1, so the array holds the two arguments the
            ' library's Init takes.
            Dim args As Object() = New Object(1) {}
            args(0) = False
            args(1) = Nothing

            ' InvokeMember with a Nothing target calls a static Init; binding is by name and
            ' argument count, so a change to the library's signature fails here with an exception.
            solletixLicensingType.InvokeMember("Init", _
                System.Reflection.BindingFlags.InvokeMethod, _
                Nothing, _
                Nothing, _
                args)
            Trace.WriteLine("Init() - SolletixLicensingType = " & solletixLicensingType.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SolletixLicensingHelper - Init()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Configures the library from the registry key. It reads the LMS flag and, only when LMS is
    ''' on, the server list from ConfiguratorLogic, then passes both to the library's Init.
    ''' </summary>
    Public Sub Init(ByVal regkey As String)
        Dim solletixLicensingType As Type
        Dim currentMethodInfo As String = String.Format("{0} - Init({1})", "SolletixLicensingHelper", regkey)

        Try
            Trace.WriteLine(currentMethodInfo)
            If LoadAssembly() = False Then Return
            solletixLicensingType = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return
            Trace.WriteLine(solletixLicensingType.Assembly.CodeBase)
            Dim args As Object() = New Object(1) {}
            ' This writes the shared flag, so every instance sees the configured value from here
            ' on.
            bUseLMS = ConfiguratorLogic.GetUseLMS(regkey)
            Trace.WriteLine("Init() UseLMS = " & bUseLMS)
            args(0) = bUseLMS
            ' Without LMS, the second argument is Nothing, the same as InitHasp and Init(Boolean)
            ' pass.
            If bUseLMS Then
                Dim lmsLicenseServers As String = ConfiguratorLogic.GetLicenseServer(regkey)
                args(1) = lmsLicenseServers
                Trace.WriteLine("LmsLicenseServers = " & lmsLicenseServers)
            Else
                args(1) = Nothing
            End If
            solletixLicensingType.InvokeMember("Init", _
                System.Reflection.BindingFlags.InvokeMethod, _
                Nothing, _
                Nothing, _
                args)
            Trace.WriteLine("Init() - SolletixLicensingType = " & solletixLicensingType.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Init()", MessageBoxButton.OK, MessageBoxImage.Warning)
        Finally
            Trace.WriteLine("Init() - Finally")
        End Try
    End Sub
    ''' <summary>
    ''' Calls the library's Init with False and an unset second argument, for dongle reading without
    ''' a DLL path.
    ''' </summary>
    Public Sub InitHasp()
        Dim solletixLicensingType As Type

        Try
            Trace.WriteLine("InitHasp()")
            If LoadAssembly() = False Then Return
            solletixLicensingType = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return
            Trace.WriteLine(solletixLicensingType.Assembly.CodeBase)

            Dim args As Object() = New Object(1) {}
            ' Only the first element is set; the second stays Nothing because new array elements
            ' start as Nothing.
            args(0) = False
            solletixLicensingType.InvokeMember("Init", _
                System.Reflection.BindingFlags.InvokeMethod, _
                Nothing, _
                Nothing, _
                args)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "InitHasp()", MessageBoxButton.OK, MessageBoxImage.Warning)
        Finally
            Trace.WriteLine("InitHasp() - Finally")
        End Try
    End Sub
    ''' <summary>
    ''' Calls the library's Init with False and the full path to the dongle DLL, so the library
    ''' reads the dongle from that file.
    ''' </summary>
    Public Sub InitDongle(ByVal fullPathToMyHasp As String)
        Dim solletixLicensingType As Type
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "InitDongle")
        Try
            Trace.WriteLine(currentMethodInfo)
            If LoadAssembly() = False Then Return
            solletixLicensingType = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return
            Trace.WriteLine(solletixLicensingType.Assembly.CodeBase)

            Dim args As Object() = New Object(1) {}
            args(0) = False
            args(1) = fullPathToMyHasp
            solletixLicensingType.InvokeMember("Init", _
                System.Reflection.BindingFlags.InvokeMethod, _
                Nothing, _
                Nothing, _
                args)
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Calls the library's Init with True and the server names, so the library reads from those LMS
    ''' servers.
    ''' </summary>
    Public Sub InitLMS(ByVal serverNames As String)
        Dim solletixLicensingType As Type
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "InitLMS")

        Try
            Trace.WriteLine(currentMethodInfo)
            If LoadAssembly() = False Then
                Return
            End If
            solletixLicensingType = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return
            Trace.WriteLine(solletixLicensingType.Assembly.CodeBase)

            Dim args As Object() = New Object(1) {}
            args(0) = True
            args(1) = serverNames
            solletixLicensingType.InvokeMember("Init", _
                System.Reflection.BindingFlags.InvokeMethod, _
                Nothing, _
                Nothing, _
                args)
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Fills lo with wrapped, named, name-sorted options for the given product and option type. It
    ''' returns False only when the library or its types cannot be resolved, or an exception occurs.
    ''' When the library reports failure, lo keeps its previous contents.
    ''' </summary>
    Public Function GetOptions(ByVal pt As Product, ByVal ot As OptionType, ByRef lo As List(Of LicenseOptionHelper)) As Boolean
        Dim result As Boolean = False
        Dim currentMethodInfo As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "GetOptions")
        Try
            Trace.WriteLine(currentMethodInfo)
            If LoadAssembly() = False Then
                result = False
                Exit Try
            End If

            Dim SolletixLicensingType As Type = GetSolletixLicensingType()
            If SolletixLicensingType Is Nothing Then
                Trace.WriteLine(String.Format("{0} - SolletixLicensingType is Nothing", "GetOptions"))
                result = False
                Exit Try
            End If
            Trace.WriteLine(String.Format("{0} - SolletixLicensingType = {1}", "GetOptions", SolletixLicensingType.AssemblyQualifiedName))
            Dim SolletixLicensingoptionType As Type = GetSolletixLicensingoptionType()
            If SolletixLicensingoptionType Is Nothing Then
                Trace.WriteLine(String.Format("{0} - LicenseOptionType is Nothing", "GetOptions"))
                result = False
                Exit Try
            End If
            Trace.WriteLine(String.Format("{0} - LicenseOptionType = {1}", "GetOptions", SolletixLicensingoptionType.AssemblyQualifiedName))
            Dim miGetOptions As MethodInfo = SolletixLicensingType.GetMethod("GetOptions")
            If miGetOptions IsNot Nothing Then
                Trace.WriteLine("GetOptions() - GetOptionsMethodInfo = " & miGetOptions.ToString())

                Dim d1 As Type = GetType(List(Of ))
                Trace.WriteLine("GetOptions() - d1 = " & d1.ToString())
                ' The element type exists only at run time, so List(Of LicenseOption) is built
                ' with MakeGenericType and created through Activator.
                Dim combinedType As Type = d1.MakeGenericType(SolletixLicensingoptionType)
                Trace.WriteLine("GetOptions() - makeme = " & combinedType.ToString())
                Dim options As IList = TryCast(Activator.CreateInstance(combinedType), IList)

                ' The library fills the passed list in place and returns a Boolean-like object; pt
                ' and ot are boxed as this project's enums. They must match what the library's
                ' GetOptions accepts, or the invoke throws.
                Dim resultObject As Object = miGetOptions.Invoke(Nothing, New Object() {pt, ot, options})
                If resultObject Is Nothing Then
                    Trace.WriteLine("GetOptions() - resultObject Is Nothing")
                Else
                    Trace.WriteLine("GetOptions() - options.count = " & options.Count)
                    Trace.WriteLine("GetOptions() - resultObject.GetType.ToString = " & resultObject.GetType().ToString())
                    Trace.WriteLine("GetOptions() - resultObject.ToString = " & resultObject.ToString())
                End If
                ' CBool turns a Nothing result into False, so the list is then left as it was.
                Dim bIsGetOptions As Boolean = CBool(resultObject)
                Trace.WriteLine(String.Format("{0} - {1}={2}", "GetOptions", "result", bIsGetOptions))
                If bIsGetOptions Then
                    ' Clearing before filling means the caller's original list object is emptied,
                    ' even though lo is reassigned just below.
                    lo.Clear()
                    For Each objItem As Object In options
                        lo.Add(New LicenseOptionHelper(objItem))
                    Next

                    ' Entries with a null or empty OptionName are dropped and the rest are sorted
                    ' by name. Because lo is ByRef, the caller's variable now holds this new list
                    ' rather than the one it passed in.
                    lo = lo.Where(Function(x) Not String.IsNullOrEmpty(x.OptionName)).OrderBy(Function(x) x.OptionName).ToList()

                    result = True
                End If
            Else
                Trace.WriteLine("GetOptions() - GetOptionsMethodInfo is Nothing")
            End If
            result = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethodInfo, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Asks the library for the display name of an option type. A missing method, a non-String
    ''' result or a library exception ends in the catch and returns Nothing.
    ''' </summary>
    Public Function GetOptionTypeName(ByVal ot As OptionType) As String
        Try
            If LoadAssembly() = False Then Return Nothing
            Dim solletixLicensingType As Type = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then Return Nothing
            Return DirectCast(solletixLicensingType.GetMethod("GetOptionTypeName").Invoke(Nothing, New Object() {ot}), String)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOptionTypeName", MessageBoxButton.OK, MessageBoxImage.Warning)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Instance form of the ModuleIsLicensed lookup: it loads the assembly if needed and invokes
    ''' the library's static method with the two integers unchanged. It returns False when the
    ''' assembly, type or method cannot be found.
    ''' </summary>
    Public Function ModuleIsLicensed(ByVal intModuleNumber As Integer, ByVal moduleParam As Integer) As Boolean
        Dim result As Boolean = False
        Try
            If LoadAssembly() = False Then
                result = False
                Exit Try
            End If
            Dim solletixLicensingType As Type = GetSolletixLicensingType()
            If solletixLicensingType Is Nothing Then
                result = False
                Exit Try
            End If
            Dim mi As MethodInfo = solletixLicensingType.GetMethod("ModuleIsLicensed")
            If mi IsNot Nothing Then
                ' CBool converts the boxed result; a Nothing result gives False.
                result = CBool(mi.Invoke(Nothing, New Object() {intModuleNumber, moduleParam}))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ModuleIsLicensed", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return result
    End Function
End Class
