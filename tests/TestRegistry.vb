Imports System.IO

''' <summary>
''' Mono reads MONO_REGISTRY_PATH once per process, so every test that touches HKLM uses this one folder.
''' </summary>
Public Module TestRegistry
    Public Sub UseTestRegistry()
        Dim folder = Path.Combine(Path.GetTempPath(), "common-tests-registry")
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", folder)
    End Sub
End Module
