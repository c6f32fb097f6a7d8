' Checks whether license options are available by loading SolletixLicensing.dll from the entry
' executable's folder and calling its SolletixLicense type through reflection. Each check first
' runs one of the Init variants, which call the library's static Init with a mode flag (True for a
' license server, False for a local key) and a server string or path. GetOptions then asks the
' library for the options of one product and option type, and wraps each one in a
' LicenseOptionHelper. All library calls are static, so every Init reconfigures the library for
' all helper instances, and the shared IsUseLMS property records the mode last chosen from the
' registry or forced by a dongle search. The checks and Init variants catch every exception, show
' it in a message box and carry on with a False or Nothing result.
Imports System.Windows

Namespace SharedMethods
	Public Class SolletixLicensingHelper

		Private Const MAX_PATH As Integer = 260
		''' <summary>
		''' Searches the registry for the DMIS voluten or the Premium pque
		''' </summary>
		''' <param name="regKey">The registry path to search</param>
		''' <returns>Returns a registry path as a string.</returns>
		<System.Runtime.InteropServices.DllImport("pcdCommon.dll", EntryPoint:="GetProductRegistryKey", CallingConvention:=System.Runtime.InteropServices.CallingConvention.Cdecl)> _
		Public Shared Function GetProductRegistryKey(<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal regKey As String, ByVal size As UInt32) As Integer
		End Function

		''' <summary>
		''' Backing field for Default, created on first read. IsMTAConverterLizensePresent replaces
		''' it with a new instance before its dongle search, so later Default callers get the
		''' replacement.
		''' </summary>
		Private Shared _default As SolletixLicensingHelper = Nothing
		''' <summary>
		''' Default Instance of SolletixLicensingHelper
		''' </summary>
		Public Shared ReadOnly Property [Default]() As SolletixLicensingHelper
			Get
				If (_default Is Nothing) Then
					_default = New SolletixLicensingHelper
				End If

				Return _default
			End Get
		End Property

		''' <summary>
		''' Backing field for Dongle. IsLizensePresentOnDongle swaps in a new instance on every
		''' call, so the object returned here changes between checks.
		''' </summary>
		Private Shared _Dongle As SolletixLicensingHelper = Nothing
		''' <summary>
		''' Default Instance of SolletixLicensingHelper
		''' </summary>
		Public Shared ReadOnly Property Dongle() As SolletixLicensingHelper
			Get
				If (_Dongle Is Nothing) Then
					_Dongle = New SolletixLicensingHelper
				End If

				Return _Dongle
			End Get
		End Property

		''' <summary>
		''' Backing field for LMS, created on the first read of the property.
		''' </summary>
		Private Shared _LMS As SolletixLicensingHelper = Nothing
		''' <summary>
		''' Default Instance of SolletixLicensingHelper
		''' </summary>
		Public Shared ReadOnly Property LMS() As SolletixLicensingHelper
			Get
				If (_LMS Is Nothing) Then
					_LMS = New SolletixLicensingHelper
				End If

				Return _LMS
			End Get
		End Property
		''' <summary>
		''' Initializes the library from the registry settings, queries several option lists, and
		''' takes its answer from the library's ModuleIsLicensed called with a fixed module number
		''' and parameter.
		''' </summary>
		Public Shared Function IsDMISConverterLicensePresent(regkey As String) As Boolean
			Dim result As Boolean = False

			Try
				' Init comes first so that the assembly is loaded before GetSolletixLicensingType reads
				' it.
				[Default].Init(regkey)
				Dim SolletixLicensingType = [Default].GetSolletixLicensingType
				If SolletixLicensingType Is Nothing Then
					Return False
				End If
				Dim LicenseOptionType As Type = [Default].GetSolletixLicensingoptionType
				If LicenseOptionType Is Nothing Then
					Return False
				End If

				Dim lo As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.DCI, lo)

				Dim loDCT As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.DCT, loDCT)

				Dim loLASER_PROBE As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.LASER_PROBE, loLASER_PROBE)

				Dim loNONE As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.NONE, loDCT)

				Dim loNUM_TYPES As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.NUM_TYPES, loNUM_TYPES)

				Dim loSTANDALONE_OPTION As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, loSTANDALONE_OPTION)

				Dim loVISION_PROBE As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.VISION_PROBE, loVISION_PROBE)

				Dim loNUM_PRODUCTS As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.NUM_PRODUCTS, OptionType.STANDALONE_OPTION, loNUM_PRODUCTS)

				Dim loPLANNER As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PLANNER, OptionType.NUM_TYPES, loPLANNER)

				' ModuleIsLicensed is looked up on the library type itself; if the library has no
				' such method, the result is False.
				Dim mi As System.Reflection.MethodInfo = SolletixLicensingType.GetMethod("ModuleIsLicensed")
				If Not mi Is Nothing Then
					Dim d1 As Type = GetType(List(Of ))
					Dim makeme As Type = d1.MakeGenericType(New Type() {LicenseOptionType})
					Dim objects As Object() = {139, 0}

					' Static invoke with a Nothing target; the returned Object is converted to
					' Boolean implicitly.
					result = mi.Invoke(Nothing, objects)
				Else
					result = False
				End If
			Catch ex As Exception
				' Any failure, including a missing type or an exception inside the library, is
				' shown to the user and the method returns False.
				Dim sCaption As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "IsDMISConverterLicensePresent")
				MessageBox.Show(ex.Message, sCaption, MessageBoxButton.OK, MessageBoxImage.Error)
			End Try
			Return result
		End Function

		''' <summary>
		''' Looks for a licensed standalone option named sLizenseOption, first in the mode
		''' configured under regkey (license server or local key), then again on the local key
		''' alone.
		''' </summary>
		Public Shared Function IsMTAConverterLizensePresent(sLizenseOption As String, regkey As String) As Boolean
			Dim result As Boolean = False

			Try
				Trace.WriteLine(String.Format("{0} - {1}({2}, {3})", "SolletixLicensingHelper", "IsMTAConverterLizensePresent", sLizenseOption, regkey))
				' Init reads the license-server flag and the server list from the registry key, so
				' the first search follows that configuration.
				[Default].Init(regkey)

				Dim lo As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, lo)
				Dim LicenseFound As LicenseOptionHelper = Nothing
				Dim License As LicenseOptionHelper = Nothing

				Trace.WriteLine("Licensed Options are:")
				' Keeps licensed entries only; GetOptions has already dropped entries without a
				' name and sorted the rest by name.
				Dim LicenseOptionsLicensed As List(Of LicenseOptionHelper) = lo.Where(Function(x) x.isLicensed).ToList()
				For Each License In LicenseOptionsLicensed
					' Prints a 1-based index padded to two characters, so the third entry traces
					' as " 3 - " followed by its name.
					Trace.WriteLine((LicenseOptionsLicensed.IndexOf(License) + 1).ToString.PadLeft(2) & " - " & License.OptionName)
				Next

				' Matching is exact and case-sensitive. SingleOrDefault throws if two licensed
				' entries share the name, which lands in the Catch and yields False.
				LicenseFound = LicenseOptionsLicensed.Where(Function(x) String.Equals(x.OptionName, sLizenseOption)).SingleOrDefault()
				If Not LicenseFound Is Nothing Then
					Trace.WriteLine(String.Format("{0}, {1}, IsLicensed = {2}", LicenseFound.OptionName, LicenseFound.OptionTypeName, LicenseFound.isLicensed))
				End If
				If (Not LicenseFound Is Nothing AndAlso LicenseFound.isLicensed) Then
					Trace.WriteLine(sLizenseOption & " was found on LMS Server")
					result = True
					Return result
				Else
					Trace.WriteLine("Looking for the MTA_License on Dongle")
					' A fresh Default instance replaces the shared one, so this search and later
					' Default users start without cached type lookups; InitHasp below switches the
					' library itself.
					SolletixLicensingHelper._default = New SolletixLicensingHelper

					' InitHasp sends False to the library on its own; this keeps the shared
					' IsUseLMS flag in step with that local-key mode.
					SolletixLicensingHelper.IsUseLMS = False
					SolletixLicensingHelper.Default.InitHasp()
					Dim loO As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
					SolletixLicensingHelper.Default.GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, loO)
					Trace.WriteLine("Licensed Options on Dongle are:")
					Dim LicensesFound As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()


					' Collects and traces every licensed option on the key; the loop after it
					' takes the first one whose name equals sLizenseOption exactly.
					For Each License In loO
						If License.isLicensed Then
							LicensesFound.Add(License)
							Trace.WriteLine(License.OptionName)
						End If
					Next
					For Each License In LicensesFound
						If String.Equals(License.OptionName, sLizenseOption) = True Then
							If License.isLicensed Then
								LicenseFound = License
								Dim optionIndex As Integer = LicensesFound.IndexOf(LicenseFound)
								Trace.WriteLine(sLizenseOption & "MTA_License was found on Dongle")
								Exit For
							End If
						End If
					Next
					' True only when the key search assigned a licensed match.
					If (Not LicenseFound Is Nothing AndAlso LicenseFound.isLicensed AndAlso LicenseFound.isLicensed) Then
						Trace.WriteLine("MTA_License was found")
						result = True
						Return result
					Else
						Trace.WriteLine("MTA_License was not found")
					End If

				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsMTAConverterLizensePresent()", MessageBoxButton.OK, MessageBoxImage.Error)
			End Try
			' False when neither search found the option or when an exception was shown.
			Return result
		End Function


		''' <summary>
		''' Searches only the local key: it resets the Dongle instance, switches the library to key
		''' mode through InitHasp, and looks for a licensed standalone option whose name equals
		''' sOptionName.
		''' </summary>
		Public Shared Function IsLizensePresentOnDongle(sOptionName As String) As Boolean
			Dim result As Boolean = False

			Try
				Trace.WriteLine("Shared Function IsMTAConverterLizensePresent() As Boolean")
				' A new instance on each call drops any types cached by a previous check.
				SolletixLicensingHelper._Dongle = New SolletixLicensingHelper

				SolletixLicensingHelper.IsUseLMS = False
				Dongle.InitHasp()

				Dim lo As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				Dongle.GetOptions(Product.PCDMIS, OptionType.STANDALONE_OPTION, lo)
				Dim LicenseFound As LicenseOptionHelper = Nothing
				Dim License As LicenseOptionHelper = Nothing

				Trace.WriteLine("Licensed Options are:")
				Dim LicenseOptionsLizenced As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()

				' Filtering to licensed options first means the later name search can only match a
				' licensed entry.
				For Each License In lo
					If License.isLicensed Then
						LicenseOptionsLizenced.Add(License)
					End If
				Next

				For Each License In LicenseOptionsLizenced
					Trace.WriteLine(License.OptionName)
				Next
				' Stops at the first exact, case-sensitive name match.
				For Each License In LicenseOptionsLizenced
					If String.Equals(License.OptionName, sOptionName) = True Then
						LicenseFound = License
						Dim optionIndex As Integer = LicenseOptionsLizenced.IndexOf(LicenseFound)
						If LicenseFound Is Nothing = False Then
							Trace.WriteLine(License.OptionName & ", IsLicensed = " & License.isLicensed)
						End If
						Exit For
					End If
				Next
				If (Not LicenseFound Is Nothing AndAlso LicenseFound.isLicensed) Then
					Trace.WriteLine(sOptionName & " was found")
					result = True
					Return result
				Else
					Trace.WriteLine(sOptionName & " was not found")
				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsLizensePresentOnDongle()", MessageBoxButton.OK, MessageBoxImage.Error)
			End Try
			Return result
		End Function
		''' <summary>
		''' Initializes from the registry settings, then looks among the product's DCT options for
		''' the entry with a fixed translator name and reports whether it is licensed.
		''' </summary>
		Public Shared Function IsBMWConverterLizensePresent(regkey As String) As Boolean
			Dim result As Boolean = False
			Try
				[Default].Init(regkey)

				Dim loDCT As List(Of LicenseOptionHelper) = New List(Of LicenseOptionHelper)()
				[Default].GetOptions(Product.PCDMIS, OptionType.DCT, loDCT)
				Dim LicenseFound As LicenseOptionHelper = Nothing
				Dim License As LicenseOptionHelper = Nothing

				' This list is not filtered first, so a matching entry that is present but
				' unlicensed gives False at the test below.
				For Each License In loDCT
					If String.Equals(License.OptionName, "BMW Translator") Then
						LicenseFound = License
						Dim optionIndex As Integer = loDCT.IndexOf(LicenseFound)
						Exit For
					End If
				Next

				If LicenseFound IsNot Nothing AndAlso LicenseFound.isLicensed Then
					result = True
				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message, "SolletixLicensingHelper - IsBMWConverterLizensePresent()", MessageBoxButton.OK, MessageBoxImage.Error)
			End Try
			Return result
		End Function

		''' <summary>
		''' Loads the SolletixLicensing Assembly
		''' </summary>
		''' <remarks>And Gets the Type of SolletixLicensing</remarks>
		Private _solletixLicensingAss As System.Reflection.Assembly = Nothing
		''' <summary>
		''' Cached SolletixLicensing.SolletixLicense type, looked up once per instance and reused by
		''' every Init variant and query.
		''' </summary>
		Private _solletixLicensingType As Type = Nothing
		''' <summary>
		''' Holds the SolletixLicensing.LicenseOption type; GetSolletixLicensingoptionType clears it
		''' and looks it up again on every call.
		''' </summary>
		Private _solletixLicensingOptionType As Type = Nothing

		''' <summary>
		''' Loads the assembly if needed and returns the LicenseOption type. Returns Nothing when
		''' the assembly or the type is missing, or after a shown exception.
		''' </summary>
		Private Function GetSolletixLicensingoptionType() As Type
			Dim result As Type = Nothing

			Try
				Trace.WriteLine("GetSolletixLicensingoptionType()")
				' Clearing first means the lookup below always runs, so the type always comes from
				' the currently cached assembly.
				_solletixLicensingOptionType = Nothing
				If _solletixLicensingOptionType Is Nothing Then
					Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType Is Nothing")
					' LoadAssembly returns False only after an exception. A missing file still
					' returns True and is handled by the Nothing check that follows.
					If LoadAssembly() = False Then
						Trace.WriteLine("GetSolletixLicensingoptionType() LoadAssembly is Nothing")
						Return Nothing
					End If

					If Not _solletixLicensingAss Is Nothing Then
						_solletixLicensingOptionType = _solletixLicensingAss.GetType("SolletixLicensing.LicenseOption")
					Else
						Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingAss Is Nothing")
					End If
				End If
				If _solletixLicensingOptionType Is Nothing Then
					Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType Is Nothing")
				Else
					Trace.WriteLine("GetSolletixLicensingoptionType() _solletixLicensingOptionType = " + _solletixLicensingOptionType.ToString)
				End If

				Return _solletixLicensingOptionType
			Catch ex As Exception
				MessageBox.Show(ex.Message, NameOf(GetSolletixLicensingoptionType), MessageBoxButton.OK, MessageBoxImage.Warning)

			End Try

			Return result
		End Function

		''' <summary>
		''' Returns the cached SolletixLicense type and looks it up on the first call. LoadAssembly
		''' must have run first: with no assembly the lookup throws, a warning is shown and Nothing
		''' is returned.
		''' </summary>
		Private Function GetSolletixLicensingType() As Type
			Dim result As Type = Nothing

			Try
				Trace.WriteLine("SolletixLicensingHelper - GetSolletixLicensingType()")
				' A failed lookup leaves the field Nothing, so the next call tries again.
				If _solletixLicensingType Is Nothing Then
					_solletixLicensingType = _solletixLicensingAss.GetType("SolletixLicensing.SolletixLicense")
				End If
				If _solletixLicensingType Is Nothing Then
					Trace.WriteLine("GetSolletixLicensingType = _solletixLicensingType Is Nothing")
				Else
					Trace.WriteLine("GetSolletixLicensingType _solletixLicensingType = " + _solletixLicensingType.ToString)
				End If

				Return _solletixLicensingType
			Catch ex As Exception
				MessageBox.Show(ex.Message, NameOf(GetSolletixLicensingType), MessageBoxButton.OK, MessageBoxImage.Warning)
			Finally
				Trace.WriteLine("GetSolletixLicensingType = Finally")
			End Try

			Return result
		End Function

		''' <summary>
		''' Loads SolletixLicensing.dll once per instance from the folder of the entry executable;
		''' later calls reuse _solletixLicensingAss.
		''' </summary>
		Private Function LoadAssembly() As Boolean
			Dim result As Boolean = False
			Dim sCaption As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "LoadAssembly")
			Trace.WriteLine(sCaption)
			Dim sAssToLoad As String = String.Empty
			Dim sExePath As String = String.Empty
			Try
				' A result of True means no exception was raised, not that the library is loaded.
				' If SolletixLicensing.dll is missing, _solletixLicensingAss stays Nothing and the callers
				' find no type.
				If _solletixLicensingAss Is Nothing Then
					' If the process has no managed entry assembly, GetEntryAssembly returns
					' Nothing, the property access throws, and the Catch makes the result False.
					Dim sAppPath As String = System.Reflection.Assembly.GetEntryAssembly().Location
					Trace.WriteLine(String.Format("{0}() GetEntryAssembly - {1}", "LoadAssembly", sAppPath))
					sExePath = System.IO.Path.GetDirectoryName(sAppPath)
					Trace.WriteLine(String.Format("{0}() sExePath - {1}", "LoadAssembly", sExePath))
					' Built by plain concatenation: a folder X gives X\SolletixLicensing.dll.
					sAssToLoad = String.Concat(sExePath, "\SolletixLicensing.dll")
					If IO.File.Exists(sAssToLoad) Then
						Trace.WriteLine(String.Format("{0}() sAssToLoad - {1}", "LoadAssembly", sAssToLoad))
						' LoadFile loads from this exact path, so the library is taken from the
						' executable's folder rather than found through normal probing.
						_solletixLicensingAss = System.Reflection.Assembly.LoadFile(sAssToLoad)
					End If
				End If

				result = True
			Catch ex As Exception
				MessageBox.Show(ex.Message & Environment.NewLine & Environment.NewLine & sAssToLoad, sCaption, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try
			Return result
		End Function

		''' <summary>
		''' Initialize his class. 
		''' </summary>
		Public Sub Init(IsSearchOnDongle As Boolean)
			' Calls the library's static Init with False and Nothing, the same arguments InitHasp
			' sends.
			Try
				Trace.WriteLine("Init()")
				If LoadAssembly() = False Then
					Exit Sub
				End If
				Dim SolletixLicensingType = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Exit Sub
				End If

				Trace.WriteLine(SolletixLicensingType.Assembly.CodeBase)

				' The library's Init takes two arguments: the mode flag and a string, which the
				' other variants fill with a server list or a key path.
				Dim arguments As Object() = New Object(1) {}
				arguments(0) = False
				arguments(1) = Nothing

				SolletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, arguments)
				Trace.WriteLine("Init() - SolletixLicensingType = " & SolletixLicensingType.ToString)

			Catch ex As Exception
				MessageBox.Show(ex.Message, "SolletixLicensingHelper - Init()", MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try
		End Sub


		''' <summary>
		''' Shared across all instances. Init(regkey) sets it from the registry, and the dongle
		''' searches force it to False.
		''' </summary>
		Public Shared Property IsUseLMS As Boolean

		''' <summary>
		''' Initialize this class. 
		''' </summary>
		Public Sub Init(ByVal regkey As String)
			' Reads the mode from the registry key through ConfiguratorLogic. In license-server
			' mode the library gets True and the configured server list; otherwise it gets False
			' and Nothing.
			Try
				Trace.WriteLine(String.Format("{0} - Init({1})", "SolletixLicensingHelper", regkey))
				If LoadAssembly() = False Then
					Exit Sub
				End If
				Dim SolletixLicensingType = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Exit Sub
				End If

				Trace.WriteLine(SolletixLicensingType.Assembly.CodeBase)

				Dim arguments As Object() = New Object(1) {}

				' IsUseLMS is updated before the library call, so it holds the new mode even if
				' the library's Init then fails.
				SolletixLicensingHelper.IsUseLMS = ConfiguratorLogic.GetUseLMS(regkey)
				Trace.WriteLine("Init() UseLMS = " & IsUseLMS)

				arguments(0) = SolletixLicensingHelper.IsUseLMS
				If SolletixLicensingHelper.IsUseLMS Then
					Dim LmsLicenseServers As String = ConfiguratorLogic.GetLicenseServer(regkey)
					arguments(1) = LmsLicenseServers
					Trace.WriteLine("LmsLicenseServers = " + LmsLicenseServers)
				Else
					arguments(1) = Nothing

				End If


				SolletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, arguments)
				Trace.WriteLine("Init() - SolletixLicensingType = " & SolletixLicensingType.ToString)

			Catch ex As Exception
				MessageBox.Show(ex.Message, "Init()", MessageBoxButton.OK, MessageBoxImage.Warning)
			Finally
				Trace.WriteLine("Init() - Finally")
			End Try
		End Sub


		''' <summary>
		''' Initialize this class using the Hasp Key?
		''' </summary>
		Public Sub InitHasp()

			' Sends False and leaves the second argument Nothing, the same local-key mode that
			' InitDongle uses with an explicit path.
			Try
				Trace.WriteLine("InitHasp()")
				If LoadAssembly() = False Then
					Exit Sub
				End If
				Dim SolletixLicensingType = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Exit Sub
				End If

				Trace.WriteLine(SolletixLicensingType.Assembly.CodeBase)

				Dim arguments As Object() = New Object(1) {}
				arguments(0) = False

				SolletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, arguments)
			Catch ex As Exception
				MessageBox.Show(ex.Message, "InitHasp()", MessageBoxButton.OK, MessageBoxImage.Warning)
			Finally
				Trace.WriteLine("InitHasp() - Finally")
			End Try
		End Sub


		''' <summary>
		''' Initialize his class using the dongle and setting the passed 'fulLPathToMyHasp' property
		''' </summary>
		''' <param name="fullPathToMyHasp"></param>
		Public Sub InitDongle(ByVal fullPathToMyHasp As String)
			Dim sCaption As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "InitDongle")
			Try
				Trace.WriteLine(sCaption)
				If LoadAssembly() = False Then
					Exit Sub
				End If
				Dim SolletixLicensingType = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Exit Sub
				End If

				Trace.WriteLine(SolletixLicensingType.Assembly.CodeBase)

				' Uses the same mode flag as InitHasp, but passes the caller's path as the second
				' argument.
				Dim arguments As Object() = New Object(1) {}
				arguments(0) = False
				arguments(1) = fullPathToMyHasp

				SolletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, arguments)
			Catch ex As Exception
				MessageBox.Show(ex.Message, sCaption, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try
		End Sub


		''' <summary>
		''' Initialize his class using LMS
		''' </summary>
		''' <param name="serverNames">The names of the servers in the LMS configuration</param>
		Public Sub InitLMS(ByVal serverNames As String)
			Dim sCaption As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "InitLMS")
			Try
				Trace.WriteLine(sCaption)
				If LoadAssembly() = False Then
					Exit Sub
				End If
				Dim SolletixLicensingType = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Exit Sub
				End If

				Trace.WriteLine(SolletixLicensingType.Assembly.CodeBase)

				' True selects license-server mode. serverNames is passed through unchanged, and
				' IsUseLMS is not updated here.
				Dim arguments As Object() = New Object(1) {}
				arguments(0) = True
				arguments(1) = serverNames

				SolletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, arguments)
			Catch ex As Exception
				MessageBox.Show(ex.Message, sCaption, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try
		End Sub


		''' <summary>
		''' Asks the library for the options of product pt and type ot. When the library reports
		''' success, the caller's ByRef lo is replaced by a new list of LicenseOptionHelper wrappers
		''' that have a non-empty OptionName, sorted by name. Returns False only when the assembly,
		''' a type or an exception stops it; a missing library method or a False reply still returns
		''' True with lo unchanged.
		''' </summary>
		Public Function GetOptions(ByVal pt As Product, ByVal ot As OptionType, ByRef lo As List(Of LicenseOptionHelper)) As Boolean
			Dim result As Boolean = False
			Dim sCaption As String = String.Format("{0} - {1}", "SolletixLicensingHelper", "GetOptions")
			Try
				Trace.WriteLine(sCaption)
				If LoadAssembly() = False Then
					Return False
				End If

				Dim SolletixLicensingType As Type = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Trace.WriteLine(String.Format("{0} - SolletixLicensingType is Nothing", NameOf(GetOptions)))
					Return False
				End If
				Trace.WriteLine(String.Format("{0} - SolletixLicensingType = {1}", NameOf(GetOptions), SolletixLicensingType.AssemblyQualifiedName))

				Dim LicenseOptionType As Type = GetSolletixLicensingoptionType()
				If LicenseOptionType Is Nothing Then
					Trace.WriteLine(String.Format("{0} - LicenseOptionType is Nothing", NameOf(GetOptions)))
					Return False
				End If
				Trace.WriteLine(String.Format("{0} - LicenseOptionType = {1}", NameOf(GetOptions), LicenseOptionType.AssemblyQualifiedName))

				Dim mi As Reflection.MethodInfo = SolletixLicensingType.GetMethod("GetOptions")
				If (mi IsNot Nothing) Then
					Trace.WriteLine("GetOptions() - GetOptionsMethodInfo = " + mi.ToString)

					Dim d1 As Type = GetType(List(Of ))
					Trace.WriteLine("GetOptions() - d1 = " + d1.ToString)

					Dim makeme As Type = d1.MakeGenericType(New Type() {LicenseOptionType})
					Trace.WriteLine("GetOptions() - makeme = " + makeme.ToString)

					' The list is built by reflection as List(Of SolletixLicensing.LicenseOption),
					' because the helper type cannot be passed to the library. The library fills
					' this instance.
					Dim options As IList = TryCast(Activator.CreateInstance(makeme), IList)
					Dim objects As Object() = {pt, ot, options}
					Dim resultObject As Object = mi.Invoke(Nothing, objects)
					If resultObject Is Nothing Then
						Trace.WriteLine("GetOptions() - resultObject Is Nothing")
					Else
						Trace.WriteLine("GetOptions() - options.count = " & options.Count)
						Trace.WriteLine("GetOptions() - resultObject.GetType.ToString = " + resultObject.GetType.ToString)
						Trace.WriteLine("GetOptions() - resultObject.ToString = " + resultObject.ToString)
					End If
					' CBool of Nothing gives False, so a call that returns nothing counts as
					' failure and lo is left as it was.
					Dim res As Boolean = CBool(resultObject)
					Trace.WriteLine(String.Format("{0} - {1}={2}", NameOf(GetOptions), "result", res))

					If res Then
						' Clears the incoming list in place before refilling it, so the caller's
						' original list object ends up emptied even though lo is reassigned below.
						lo.Clear()
						For Each opt In options
							Dim optionHelper As LicenseOptionHelper = New LicenseOptionHelper(opt)
							lo.Add(optionHelper)
						Next

						' Example: options named "B", "" and "A" come back as "A", "B". Assigning
						' the new list to the ByRef lo hands the caller this filtered list, not
						' the one it passed in.
						Dim tempList As List(Of LicenseOptionHelper) = lo.Where(Function(x) Not String.IsNullOrEmpty(x.OptionName)).OrderBy(Function(x) x.OptionName).ToList
						lo = tempList

						result = True
						Return result
					End If
				Else
					Trace.WriteLine("GetOptions() - GetOptionsMethodInfo is Nothing")
				End If
				result = True
			Catch ex As Exception
				MessageBox.Show(ex.Message, sCaption, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

			Return result
		End Function

		''' <summary>
		''' Gets the string value of the OptionType
		''' </summary>
		''' <param name="ot">The OptionType enum</param>
		''' <returns>String value of the OptionType enum</returns>
		Public Function GetOptionTypeName(ByVal ot As OptionType) As String
			' Returns the library's name for ot. Returns Nothing when the assembly or type is
			' missing; if the library lacks the method, the invoke throws and is handled by the
			' Catch, which also yields Nothing.
			Dim result As String = Nothing
			Try
				If LoadAssembly() = False Then
					Return result
				End If
				Dim SolletixLicensingType As Type = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Return result
				End If
				Dim mi As Reflection.MethodInfo = SolletixLicensingType.GetMethod("GetOptionTypeName")

				' DirectCast requires the library to return a String or Nothing; any other type
				' throws and lands in the Catch.
				result = DirectCast(mi.Invoke(Nothing, {ot}), String)
			Catch ex As Exception
				MessageBox.Show(ex.Message, "GetOptionTypeName", MessageBoxButton.OK, MessageBoxImage.Warning)
				result = Nothing
			End Try
			Return result
		End Function

		''' <summary>
		''' Passes both integers unchanged to the library's static ModuleIsLicensed and converts its
		''' reply to Boolean. Returns False when the assembly, type or method is missing, or after a
		''' shown exception.
		''' </summary>
		Public Function ModuleIsLicensed(ByVal intModuleNumber As Integer, ByVal moduleParam As Integer) As Boolean
			Dim result As Boolean = False
			Try
				If LoadAssembly() = False Then
					Return False
				End If
				Dim SolletixLicensingType As Type = GetSolletixLicensingType()
				If SolletixLicensingType Is Nothing Then
					Return False
				End If
				Dim mi As System.Reflection.MethodInfo = SolletixLicensingType.GetMethod("ModuleIsLicensed")
				If (mi IsNot Nothing) Then
					result = mi.Invoke(Nothing, {intModuleNumber, moduleParam})
				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message, "ModuleIsLicensed", MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try
			Return result

		End Function

	End Class
End Namespace
