' Wraps the SolletixLicensing.dll library, found in the directory of this assembly and reached
' only through reflection, plus an external license reader program started as a child process. The
' instance methods load the library once into a field, look up the SolletixLicense and
' LicenseOption types by name, and call their static Init, ModuleIsLicensed, HaspIsOk, GetOptions
' and GetOptionTypeName members. ModuleIsLicensed and GetOptions never call Init themselves, so
' any state Init sets inside the library comes from an earlier InitHasp or InitLMS call.
' ModuleIsLicensedOnLMS, ModuleIsLicensedOnDongle and the two ModuleReadAllMethods functions
' bypass the cached fields, load the file again and call Init before querying. Exceptions are
' caught and shown in a message box, so failures reach callers as False or Nothing.
Imports System.ComponentModel
Imports System.Windows

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Reflection

<Serializable()> _
Public Class QuavoRioHelper

    Private Const MaxPath As Integer = 260

    Private Const ConstClassName As String = "QuavoRioHelper"

    ''' <summary>
    ''' Per-instance cache of the loaded library, filled by LoadAssembly and read by the two type
    ''' getters; LoadAssemblyNeu and the OnLMS/OnDongle checks neither read nor fill it.
    ''' </summary>
    Private _solletixLicensingAss As System.Reflection.Assembly = Nothing
    ''' <summary>
    ''' Cached SolletixLicense type; it stays Nothing until GetSolletixLicensingType succeeds once.
    ''' </summary>
    Private _solletixLicensingType As System.Type = Nothing
    Private _solletixLicensingOptionType As System.Type = Nothing

#Region "singleton"
    ''' <summary>
    ''' Shared instance behind Default; the public constructor still allows other instances, and
    ''' each of those keeps its own library and type cache.
    ''' </summary>
    Private Shared _default As QuavoRioHelper = Nothing
    Public Sub New()


    End Sub

    Public Shared ReadOnly Property [Default]() As QuavoRioHelper
        Get
            ' Created on the first read only; every later read returns the same object and
            ' therefore the same cached library.
            If _default Is Nothing Then
                _default = New QuavoRioHelper()
            End If
            Return _default
        End Get
    End Property
#End Region


#Region "static methods"

    ''' <summary>
    ''' Asks the external reader program about one module, once per license source, and stops at the
    ''' first source that answers yes. The ByRef flags report which source was checked and with what
    ''' outcome; a flag stays as the caller passed it when its source was never tried.
    ''' </summary>
    Public Shared Function GetLicenseForModuleNumber(ByVal _moduleNumber As Integer, ByVal _serverName As String, ByVal _licenseReaderApp As String, ByRef _outIsLicenseOnLMS As Boolean?, ByRef _outIsLicenseOnDongle As Boolean?, ByVal _enumReadOrder As ENUM_READ_LICENSE) As Boolean
        Dim _result As Boolean = False
        Dim _classFuncName As String = String.Format("{0} - {1}({2})", ConstClassName, "GetLicenseForModuleNumber", _moduleNumber)
        Try
            Trace.WriteLine(_classFuncName)

            ' Element 0 of the command line is the running program, so the reader must sit in the
            ' same directory as the program, not as this assembly.
            Dim _executingAssembly As String = Environment.GetCommandLineArgs()(0)
            Dim _thisAppFile As FileInfo = New FileInfo(_executingAssembly)

            If _thisAppFile.Exists = False Then
                Trace.WriteLine(String.Format("Current application not found: {0}", _thisAppFile.FullName))
                Return False
            End If

            ' The reader name is joined to the program directory as given, so it is expected to be
            ' a bare file name such as a name ending in .exe.
            Dim _readerFullFilename As String = _thisAppFile.DirectoryName & "\" & _licenseReaderApp
            Dim _exeFileInfo = New FileInfo(_readerFullFilename)
            If _exeFileInfo.Exists = False Then
                Trace.WriteLine(String.Format("License reader app not found: {0}", _exeFileInfo.FullName))
                Return False
            End If

            Trace.WriteLine(String.Format("License reader application found: {0}", _exeFileInfo.FullName))

            ' One Process object is reused for both reads; each Start launches a new child with
            ' the current StartInfo.
            Dim _readerProcess As New Process()
            Dim _readerProcessStartInfo As New ProcessStartInfo() With {
                .FileName = _exeFileInfo.FullName
            }
            ' Default order is LMS first, then dongle; only an explicit DONGLE request reverses
            ' it, so any other value of the enum also reads LMS first.
            Dim _readOrderList As ENUM_READ_LICENSE() = {ENUM_READ_LICENSE.LMS, ENUM_READ_LICENSE.DONGLE}
            If _enumReadOrder = ENUM_READ_LICENSE.DONGLE Then
                _readOrderList = {ENUM_READ_LICENSE.DONGLE, ENUM_READ_LICENSE.LMS}
            End If

            For Each _currentEnumReadOrder As ENUM_READ_LICENSE In _readOrderList.ToList

                ' StartInfo holds a reference to the same ProcessStartInfo object, so the
                ' Arguments set on the next line are the ones the process starts with.
                _readerProcess.StartInfo = _readerProcessStartInfo
                ' With module 12, order LMS and server name srv1 the child receives "MODULE=12
                ' ORDER=LMS SERVERNAME=srv1", the order written as its enum member name.
                _readerProcessStartInfo.Arguments = String.Format("MODULE={0} ORDER={1} SERVERNAME={2}", _moduleNumber, _currentEnumReadOrder, _serverName)

                _readerProcess.Start()
                ' Waits at most 60 seconds (60 * 1000 ms) for the reader before its exit code is
                ' read.
                _readerProcess.WaitForExit(60 * 1000)

                Trace.WriteLine(String.Format("Arguments: {0}", _readerProcessStartInfo.Arguments))

                ' The reader signals a found license through exit code 1; any other code counts as
                ' not found, and the loop moves on to the next source.
                Select Case _currentEnumReadOrder
                    Case ENUM_READ_LICENSE.DONGLE
                        ' Set to False before the check, so a dongle read that does not return 1
                        ' leaves the caller a definite False instead of Nothing.
                        _outIsLicenseOnDongle = False
                        If _readerProcess.ExitCode = 1 Then
                            _outIsLicenseOnDongle = True
                            Trace.WriteLine(String.Format("IsLicenseOnDongle: {0}", _outIsLicenseOnDongle))
                            ' Returns at once, so with DONGLE read first and found, the LMS flag
                            ' is never touched.
                            Return True
                        End If
                        Trace.WriteLine(String.Format("IsLicenseOnDongle: {0}", _outIsLicenseOnDongle))
                    Case ENUM_READ_LICENSE.LMS
                        ' Same pattern as the dongle branch: False first, True only for exit code
                        ' 1.
                        _outIsLicenseOnLMS = False
                        If _readerProcess.ExitCode = 1 Then
                            _outIsLicenseOnLMS = True
                            Trace.WriteLine(String.Format("IsLicenseOnLMS: {0}", _outIsLicenseOnLMS))
                            Return True
                        End If
                        Trace.WriteLine(String.Format("IsLicenseOnLMS: {0}", _outIsLicenseOnLMS))
                End Select

            Next

            ' Reached only when both reads ran without a hit, so at this point both out flags hold
            ' False.
            _result = True

        Catch ex As Exception
            ' Any exception, such as a reader that cannot be started, is shown to the user and the
            ' function returns False.
            MessageBox.Show(ex.Message, _classFuncName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return _result
    End Function


#End Region

    ''' <summary>
    ''' Returns the cached SolletixLicensing.LicenseOption type, or Nothing when the library or the type
    ''' cannot be found. A failed lookup leaves the cache empty, so the next call tries again.
    ''' </summary>
    Private Function GetSolletixLicensingoptionType() As Type

        Dim _result As Type = Nothing
        Dim _classFuncName As String = String.Format("{0} - {1}", ConstClassName, "GetSolletixLicensingoptionType")
        Try
            Trace.WriteLine("SolletixLicensingHelper - GetSolletixLicensingoptionType()")

            If _solletixLicensingOptionType Is Nothing Then

                ' LoadAssembly also returns True when the file is missing, so the field is checked
                ' again below before GetType is used.
                If LoadAssembly() = False Then
                    Return Nothing
                End If

                'If No exception occured the assembly was successfully loaded and we also got the full file name

                If _solletixLicensingAss IsNot Nothing Then

                    Trace.WriteLine("SolletixLicensingHelper - GetSolletixLicensingoptionType() _solletixLicensingAss IsNot Nothing")

                    _solletixLicensingOptionType = _solletixLicensingAss.GetType("SolletixLicensing.LicenseOption")
                    If _solletixLicensingOptionType Is Nothing Then
                        Trace.WriteLine("SolletixLicensingHelper - GetSolletixLicensingoptionType() _solletixLicensingOptionType Is Nothing")
                    End If

                End If

            End If
            _result = _solletixLicensingOptionType

        Catch ex As Exception
            MessageBox.Show(ex.Message, _classFuncName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Returns the cached SolletixLicensing.SolletixLicense type, loading the library first when needed. On
    ''' an exception it shows a message box and returns Nothing.
    ''' </summary>
    Private Function GetSolletixLicensingType() As Type
        Dim result As Type = Nothing

        Try
            Dim _className = "GetSolletixLicensingType"

            Trace.WriteLine(String.Format("{0} - {1}", ConstClassName, _className))

            If _solletixLicensingType Is Nothing Then

                'If asembly is already loaded GetType() will return the type
                Dim _retval As Boolean = LoadAssembly()
                If _retval = False Then
                    Trace.WriteLine(String.Format("{0} - {1} LoadAssembly is False", ConstClassName, _className))
                    Return Nothing
                End If

                'If No exception occured the assembly was successfully loaded So now we can get the type

                _solletixLicensingType = _solletixLicensingAss.GetType("SolletixLicensing.SolletixLicense")
                Trace.WriteLine(String.Format("{0} - {1} {2}: {3}", ConstClassName, _className, "_solletixLicensingType", _solletixLicensingType.ToString))

            End If
            ' Returns from inside Try, so the code after the Catch runs only after an exception.
            Return _solletixLicensingType

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSolletixLicensingType", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        ' Still Nothing here, since only the exception path reaches this line.
        Return result
    End Function

    ''' <summary>
    ''' Loads SolletixLicensing.dll from the directory of this assembly and keeps it in _solletixLicensingAss.
    ''' Later calls return True without loading again. It also returns True when the file does not
    ''' exist, and then _solletixLicensingAss stays Nothing. It returns False only for an empty location
    ''' or an exception.
    ''' </summary>
    Private Function LoadAssembly() As Boolean

        ' Stays False unless the Try block reaches its end, so an exception or the early return on
        ' an empty location gives False.
        Dim _result As Boolean = False
        Dim _assemblyFullFilename As String = String.Empty
        Dim _executingAssemblyLocation As String = String.Empty
        Dim _className As String = "LoadAssembly"

        Try

            ' Loading happens only while the field is Nothing; after a missing file the field
            ' stays Nothing, so each call checks the disk again.
            If _solletixLicensingAss Is Nothing Then

                Trace.WriteLine(String.Format("{0} - {1}", ConstClassName, _className))

                Trace.WriteLine(String.Format("{0} - {1} _solletixLicensingAss Is Nothing", ConstClassName, _className))

                'Get assembly location
                Dim _assemblyLocation As String = Assembly.GetAssembly(Me.GetType()).Location
                Trace.WriteLine(String.Format("{0} - {1} AssemblyLocation: {2}", ConstClassName, _className, _assemblyLocation))

                ' An assembly loaded from a byte array or created in memory has an empty Location,
                ' and then no directory can be derived.
                If String.IsNullOrEmpty(_assemblyLocation) Then
                    Return False
                End If

                'Get assebly full name
                _executingAssemblyLocation = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                Trace.WriteLine(String.Format("{0} - {1} {2}: {3}", ConstClassName, _className, "ExecutingAssemblyLocation", _executingAssemblyLocation))

                ' The file name is fixed; only the directory comes from the executing assembly.
                _assemblyFullFilename = _executingAssemblyLocation & "\SolletixLicensing.dll"

                If System.IO.File.Exists(_assemblyFullFilename) = True Then

                    Trace.WriteLine(String.Format("{0} - {1} AssemblyFullname: {2}", ConstClassName, _className, _assemblyFullFilename))

                    ' LoadFile loads the exact file at this path, and the result is kept in the
                    ' field for all later calls on this instance.
                    _solletixLicensingAss = Assembly.LoadFile(_assemblyFullFilename)

                    Dim _assemblyVersion As Version = _solletixLicensingAss.GetName().Version
                    Trace.WriteLine(String.Format("{0} - {1} AssemblyVersion: {2}", ConstClassName, _className, _assemblyVersion))

                End If

                Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, _className))

            End If

            _result = True
        Catch ex As Exception
            Trace.WriteLine(String.Format("{0} - {1} Exception: {2}", ConstClassName, _className, ex.Message))

            ' The message adds the path tried; it is still empty when the exception happens before
            ' the path is built.
            MessageBox.Show(ex.Message & System.Environment.NewLine & System.Environment.NewLine & _assemblyFullFilename, "SolletixLicensingHelper - LoadAssembly()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return _result

    End Function

    ''' <summary>
    ''' Loads the library from the same directory on every call, with no cache, and returns it
    ''' directly. It returns Nothing for an empty location, a missing file or an exception, and
    ''' callers use the result without checking it, so their own catch handles that case.
    ''' </summary>
    Private Function LoadAssemblyNeu() As Assembly
        Dim _result As Assembly = Nothing
        Dim _assemblyFullFilename As String = String.Empty
        Dim _executingAssemblyLocation As String = String.Empty
        Try
            Dim _functionName As String = "LoadAssemblyNeu"

            Trace.WriteLine(String.Format("{0} - {1}", ConstClassName, "LoadAssembly"))

            Trace.WriteLine(String.Format("{0} - {1} _solletixLicensingAss Is Nothing", ConstClassName, _functionName))

            'Get assembly location
            Dim _assemblyLocation As String = Assembly.GetAssembly(Me.GetType()).Location
            Trace.WriteLine(String.Format("{0} - {1} AssemblyLocation: {2}", ConstClassName, _functionName, _assemblyLocation))

            ' The location is checked only for emptiness; the directory itself is taken from the
            ' executing assembly below.
            If String.IsNullOrEmpty(_assemblyLocation) Then
                Return Nothing
            End If

            'Get assebly full name
            _executingAssemblyLocation = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Trace.WriteLine(String.Format("{0} - {1} {2}: {3}", ConstClassName, _functionName, "ExecutingAssemblyLocation", _executingAssemblyLocation))


            _assemblyFullFilename = _executingAssemblyLocation & "\SolletixLicensing.dll"

            If System.IO.File.Exists(_assemblyFullFilename) Then

                Trace.WriteLine(String.Format("{0} - {1} AssemblyFullname: {2}", ConstClassName, _functionName, _assemblyFullFilename))

                ' Unlike LoadAssembly, this uses LoadFrom, and the result is not stored in
                ' _solletixLicensingAss.
                _result = Assembly.LoadFrom(_assemblyFullFilename)

                Dim _assemblyVersion As Version = _result.GetName().Version
                Trace.WriteLine(String.Format("{0} - {1} AssemblyVersion: {2}", ConstClassName, _functionName, _assemblyVersion))

            End If

            Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, _functionName))


        Catch ex As Exception
            Trace.WriteLine(String.Format("{0} - {1} Exception: {2}", ConstClassName, "LoadAssemblyNeu", ex.Message))

            MessageBox.Show(ex.Message & System.Environment.NewLine & System.Environment.NewLine & _assemblyFullFilename, "SolletixLicensingHelper - LoadAssembly()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return _result

    End Function

    ''' <summary>
    ''' Initialises the library for the dongle source by calling the static Init with False and
    ''' Nothing. Returns quietly when the library or its type is unavailable, and shows any
    ''' exception from Init in a message box.
    ''' </summary>
    Public Sub InitHasp()
        Try
            Dim _classFuncName As String = String.Format("{0} - {1}", ConstClassName, "InitHasp")

            Trace.WriteLine(_classFuncName)

            Dim bLoaded As Boolean = LoadAssembly()
            If bLoaded = False Then
                Trace.WriteLine(String.Format("{0} - {1} LoadAssembly() is False", ConstClassName, "InitHasp"))
                Return
            End If

            ' This local hides the field of the same name; GetSolletixLicensingType still fills
            ' the field as a side effect.
            Dim _solletixLicensingType As Type = GetSolletixLicensingType()
            If _solletixLicensingType Is Nothing Then
                Trace.WriteLine(String.Format("{0} - {1} SolletixLicensingType Is Nothing", ConstClassName, "InitHasp"))
                Return
            End If

            ' In VB the bound 1 gives two elements, so args(1) stays Nothing and Init receives
            ' (False, Nothing).
            Dim initHaspargs(1) As Object
            initHaspargs(0) = False

            Trace.WriteLine(String.Format("{0} - {1} args(0) = {2}", ConstClassName, "InitHasp", initHaspargs(0)))

            ' Target Nothing means Init is called as a static member of SolletixLicense.
            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, initHaspargs)

            Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, "InitHasp"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Init", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Initialises the library for the LMS source: Init is called with True and the server names
    ''' passed through unchanged. Returns without a message when the library or type cannot be
    ''' found.
    ''' </summary>
    Public Sub InitLMS(ByVal serverNames As String)
        Dim _classFuncName As String = String.Format("{0} - {1}", ConstClassName, "InitLMS")
        Try
            Trace.WriteLine(_classFuncName)

            Dim bLoaded As Boolean = LoadAssembly()
            If bLoaded = False Then
                Return
            End If

            Dim _solletixLicensingType As Type = GetSolletixLicensingType()
            If _solletixLicensingType Is Nothing Then
                Return
            End If

            Trace.WriteLine(String.Format("{0} - {1} SolletixLicensingType.Assembly.CodeBase = {2}", ConstClassName, "InitLMS", _solletixLicensingType.Assembly.CodeBase))

            ' True plus server names here, against False plus Nothing in the dongle paths, is what
            ' tells Init which source to use.
            Dim initHaspargs() As Object = New Object() {True, serverNames}

            Trace.WriteLine(String.Format("{0} - {1} args(0) = {2}", ConstClassName, "InitLMS", initHaspargs(0)))

            Trace.WriteLine(String.Format("{0} - {1} args(1) = {2}", ConstClassName, "InitLMS", initHaspargs(1)))

            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, initHaspargs)

            Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, "InitLMS"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, _classFuncName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the cached library whether a module is licensed, without calling Init first, so the
    ''' outcome depends on a previous InitHasp or InitLMS. Returns False when the library, the type
    ''' or the method is missing, or on an exception.
    ''' </summary>
    Public Function ModuleIsLicensed(ByVal intModuleNumber As Integer, moduleParam As Integer) As Boolean
        Try
            Dim bLoaded As Boolean = LoadAssembly()
            If bLoaded = False Then
                Return False
            End If

            Dim _solletixLicensingType As Type = GetSolletixLicensingType()

            If _solletixLicensingType Is Nothing Then
                Return False
            End If


            ' GetMethod by name alone needs exactly one public method called ModuleIsLicensed;
            ' several overloads raise an exception that ends in the message box and False.
            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("ModuleIsLicensed")
            If mi IsNot Nothing Then
                ' Both numbers are passed in the order (module, parameter); the Object returned by
                ' Invoke is converted implicitly to Boolean.
                Dim _retval As Boolean = mi.Invoke(Nothing, {intModuleNumber, moduleParam})
                Trace.WriteLine(String.Format("{0} - {1} ModuleIsLicensed({2}) = {3}", ConstClassName, "ModuleIsLicensed", intModuleNumber, _retval))
                Return _retval
            End If

            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ModuleIsLicensed", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Performs a full LMS check in one call: loads the library by path, runs Init with True and
    ''' the server names, then asks ModuleIsLicensed. The function name holds the result, so it is
    ''' False unless the query completes.
    ''' </summary>
    Public Function ModuleIsLicensedOnLMS(ByVal _ModuleNumber As ENUM_MODULE_NUMBER, ByVal moduleParam As Integer, ByVal serverNames As String) As Boolean

        Dim _classFuncName As String = String.Format("{0} - {1}", ConstClassName, "ModuleIsLicensedOnLMS")

        ModuleIsLicensedOnLMS = False
        Try
            Dim _executingAssemblyLocation As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Trace.WriteLine(String.Format("{0} {1}: {2}", _classFuncName, "ExecutingAssemblyLocation", _executingAssemblyLocation))

            ' Loads by path on every call instead of using the cached field, so this check does
            ' not depend on LoadAssembly or on an earlier Init call.
            Dim asbly As Reflection.Assembly = Reflection.Assembly.LoadFile(_executingAssemblyLocation & "\SolletixLicensing.dll")
            If asbly Is Nothing Then
                Return False
            End If
            Dim _solletixLicensingType As Type = asbly.GetType("SolletixLicensing.SolletixLicense")
            If _solletixLicensingType Is Nothing Then
                Return False
            End If

            Dim initHaspargs() As Object = New Object() {True, serverNames}

            Trace.WriteLine(String.Format("{0} args(0) = {1}", _classFuncName, initHaspargs(0)))

            Trace.WriteLine(String.Format("{0} args(1) = {1}", _classFuncName, initHaspargs(1)))

            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, initHaspargs)

            Trace.WriteLine(String.Format("{0} Init done", _classFuncName))

            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("ModuleIsLicensed")
            If mi IsNot Nothing Then
                ' The enum value is boxed as it is, so the library method receives an
                ' ENUM_MODULE_NUMBER where its parameter type accepts it.
                ModuleIsLicensedOnLMS = mi.Invoke(Nothing, {_ModuleNumber, moduleParam})

                Trace.WriteLine(String.Format("{0} {1} ({2}) = {3}", _classFuncName, "IsLicensed", _ModuleNumber, ModuleIsLicensedOnLMS))

            End If

            ' Collects, waits for pending finalizers, then collects again, so objects released by
            ' those finalizers are reclaimed as well before the method returns.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            Trace.WriteLine(String.Format("{0} All done", _classFuncName))

        Catch ex As Exception
            MessageBox.Show(ex.Message, _classFuncName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' Mirrors ModuleIsLicensedOnLMS for the dongle source: Init is called with False and Nothing
    ''' before ModuleIsLicensed, and any failure leaves the result False.
    ''' </summary>
    Public Function ModuleIsLicensedOnDongle(ByVal _ModuleNumber As ENUM_MODULE_NUMBER, ByVal moduleParam As Integer) As Boolean

        Dim _classFuncName As String = String.Format("{0} - {1}", ConstClassName, "ModuleIsLicensedOnDongle")

        ModuleIsLicensedOnDongle = False
        Try
            Dim _executingAssemblyLocation As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Trace.WriteLine(String.Format("{0} {1} = {2}", _classFuncName, "ExecutingAssemblyLocation", _executingAssemblyLocation))

            Dim asbly As Reflection.Assembly = Reflection.Assembly.LoadFile(_executingAssemblyLocation & "\SolletixLicensing.dll")
            If asbly Is Nothing Then
                Return False
            End If

            Dim _solletixLicensingType As Type = asbly.GetType("SolletixLicensing.SolletixLicense")
            If _solletixLicensingType Is Nothing Then
                Return False
            End If

            Dim initHaspargs() As Object = New Object() {False, Nothing}
            Trace.WriteLine(String.Format("{0} args(0) = {1}", _classFuncName, initHaspargs(0)))

            Trace.WriteLine(String.Format("{0} args(1) = {1}", _classFuncName, initHaspargs(1)))

            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, initHaspargs)

            Trace.WriteLine(String.Format("{0} Init done", _classFuncName))

            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("ModuleIsLicensed")
            If mi IsNot Nothing Then
                ModuleIsLicensedOnDongle = mi.Invoke(Nothing, {_ModuleNumber, moduleParam})

                Trace.WriteLine(String.Format("{0} {1}({2}) = {3}", _classFuncName, "ModuleIsLicensedOnDongle", _ModuleNumber, ModuleIsLicensedOnDongle))

            End If

            ' Drops the local reference before the forced collections below, the same collect,
            ' wait, collect sequence as in the LMS check.
            asbly = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            Trace.WriteLine(String.Format("{0} All done", _classFuncName))

        Catch ex As Exception
            MessageBox.Show(ex.Message, _classFuncName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Function

    ''' <summary>
    ''' Initialises the library for the dongle, logs whether HaspIsOk reports a dongle, then queries
    ''' ModuleIsLicensed for every module number from 0 to 200. Returns a dictionary with 201
    ''' entries, keys 0 to 200, or Nothing on any exception.
    ''' </summary>
    Public Function ModuleReadAllMethodsFromDongle(ByVal moduleParam As Integer) As System.Collections.Generic.Dictionary(Of Integer, Boolean)
        Dim result As System.Collections.Generic.Dictionary(Of Integer, Boolean) = Nothing
        Try
            ' A Nothing result from LoadAssemblyNeu makes the next line throw, which ends in the
            ' message box and a Nothing result.
            Dim asbly As Reflection.Assembly = LoadAssemblyNeu()
            Dim _solletixLicensingType As Type = asbly.GetType("SolletixLicensing.SolletixLicense")
            Dim allMembers As System.Reflection.MemberInfo() = _solletixLicensingType.GetMethods() 'note here its GetMethods and not GetMethod()

            'InitHasp

            Dim _parameterList() As Object = New Object() {False, Nothing}

            Trace.WriteLine(String.Format("{0} - {1} args(0) = {2}", ConstClassName, "ModuleIsLicensedOnDongle", _parameterList(0)))

            Trace.WriteLine(String.Format("{0} - {1} args(1) = {2}", ConstClassName, "ModuleIsLicensedOnDongle", _parameterList(1)))

            ' Same dongle arguments as InitHasp, (False, Nothing), applied before any query.
            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, _parameterList)

            Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, "ModuleIsLicensedOnDongle"))

            'HaspIsOk

            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("HaspIsOk")
            ' HaspIsOk is called without arguments; its result is read as an integer, and 0 is
            ' taken to mean the dongle is present.
            Dim miResult As Object = mi.Invoke(Nothing, Nothing)

            Trace.WriteLine(String.Format("{0} - {1} MethodInfoHaspIsOk = {2}", ConstClassName, "ModuleIsLicensedOnDongle", mi.ToString))

            Dim bDonglePresent As Boolean = (CInt(miResult) = 0)

            ' The presence flag is only traced; the loop below runs whether or not the dongle is
            ' present.
            Trace.WriteLine(String.Format("{0} - {1} IsDonglePresent = {2}", ConstClassName, "ModuleIsLicensedOnDongle", bDonglePresent))

            'ModuleIsLicensed

            Dim _methodInfo As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("ModuleIsLicensed")

            Dim _dictResult_GetMethodsFromDongle As New System.Collections.Generic.Dictionary(Of Integer, Boolean)

            ' The bounds are inclusive, so j takes 201 values; each is a new key, so Add never
            ' meets a duplicate.
            For j As Integer = 0 To 200
                ' The moduleParam value is the same for every module number in the scan.
                Dim _isLicensed As Boolean = _methodInfo.Invoke(Nothing, {j, moduleParam})

                _dictResult_GetMethodsFromDongle.Add(j, _isLicensed)

            Next

            result = _dictResult_GetMethodsFromDongle


        Catch ex As Exception
            MessageBox.Show(ex.Message, "ModuleReadAllMethodsFromDongle", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the public methods of SolletixLicense. The array is assigned before Init runs, so an
    ''' exception in Init or HaspIsOk still returns it.
    ''' </summary>
    Public Function ModuleReadAllMethodsFromLMS() As System.Reflection.MethodInfo()
        Dim result As System.Reflection.MethodInfo() = Nothing
        Try
            Dim asbly As Reflection.Assembly = LoadAssemblyNeu()
            Dim _solletixLicensingType As Type = asbly.GetType("SolletixLicensing.SolletixLicense")

            result = _solletixLicensingType.GetMethods() 'note here its GetMethods and not GetMethod()

            ' True selects the LMS source for Init, as in InitLMS.
            Dim _initHaspparameterList As Object() = New Object() {True, ""}
            Trace.WriteLine(String.Format("{0} - {1} args(0) = {2}", ConstClassName, "ModuleReadAllMethodsFromLMS", _initHaspparameterList(0)))
            Trace.WriteLine(String.Format("{0} - {1} args(1) = {2}", ConstClassName, "ModuleReadAllMethodsFromLMS", _initHaspparameterList(1)))

            _solletixLicensingType.InvokeMember("Init", Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, _initHaspparameterList)

            Trace.WriteLine(String.Format("{0} - {1} All done", ConstClassName, "ModuleReadAllMethodsFromLMS"))

            'HaspIsOk

            Dim _methodInfo As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("HaspIsOk")
            Dim _miResult As Object = _methodInfo.Invoke(Nothing, Nothing)
            Trace.WriteLine(String.Format("{0} - {1} MethodInfoHaspIsOk = {2}", ConstClassName, "ModuleReadAllMethodsFromLMS", _methodInfo.ToString))

            ' As in the dongle scan, 0 from HaspIsOk counts as present, and the flag is only
            ' traced.
            Dim bDonglePresent As Boolean = (CInt(_miResult) = 0)

            Trace.WriteLine(String.Format("{0} - {1} IsDonglePresent = {2}", ConstClassName, "ModuleReadAllMethodsFromLMS", bDonglePresent))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ModuleReadAllMethodsFromLMS", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills lo with the library's license options for a product and option type, each wrapped in a
    ''' LicenseOptionHelper. Returns True only when the library's GetOptions returns True; lo is
    ''' left untouched on any failure.
    ''' </summary>
    Public Function GetOptions(ByVal pt As Product, ByVal ot As OptionType, ByRef lo As List(Of LicenseOptionHelper)) As Boolean
        Try
            Dim bLoaded As Boolean = LoadAssembly()
            If bLoaded = False Then
                Return False
            End If

            Dim _solletixLicensingType As Type = GetSolletixLicensingType()
            If _solletixLicensingType Is Nothing Then
                Return False
            End If

            ' The option type is needed to build a list of the library's own element type before
            ' the call.
            Dim _solletixLicensingOptionType As Type = GetSolletixLicensingoptionType()
            If _solletixLicensingOptionType Is Nothing Then
                Return False
            End If

            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("GetOptions")
            If mi IsNot Nothing Then

                Dim args() As Object

                ' The element type is known only at run time, so List(Of ) is closed over
                ' LicenseOption, e.g. List(Of SolletixLicensing.LicenseOption), and the library
                ' receives a list of its own type.
                Dim _lstLicenseOptions As IList = TryCast(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(_solletixLicensingOptionType)), System.Collections.IList)
                args = {pt, ot, _lstLicenseOptions}

                ' The library fills the list in place, so its contents are read from the same list
                ' object after the call returns.
                Dim _retval As Boolean = mi.Invoke(Nothing, args)
                If _retval Then

                    ' Cleared only after a successful call, so a failed call keeps the caller's
                    ' previous entries.
                    lo.Clear()

                    'Convert to list lo
                    For Each loInst As Object In _lstLicenseOptions
                        lo.Add(New LicenseOptionHelper(loInst))
                    Next

                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOptions", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the library for the display name of an option type. Returns Nothing when the library or
    ''' type cannot be loaded, or on an exception such as a missing GetOptionTypeName method.
    ''' </summary>
    Public Function GetOptionTypeName(ByVal ot As OptionType) As String
        Try
            Dim bLoaded As Boolean = LoadAssembly()
            If bLoaded = False Then
                Return Nothing
            End If

            Dim _solletixLicensingType As Type = GetSolletixLicensingType()
            If _solletixLicensingType Is Nothing Then
                Return Nothing
            End If

            Dim mi As System.Reflection.MethodInfo = _solletixLicensingType.GetMethod("GetOptionTypeName")
            ' DirectCast requires the returned object to be a String or Nothing; any other type
            ' throws and ends in the catch.
            Dim ret As String = DirectCast(mi.Invoke(Nothing, {ot}), String)
            Return ret

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOptionTypeName", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return Nothing
    End Function

End Class
