Imports System.IO
Imports Microsoft.Win32
Imports Common.BasisKlassen
Imports Common.ProcessIPDFile.ProcessIPDFile
Imports Xunit

Public Class ProcessIPDFileTests

    <Fact>
    Public Sub RegistryKeyAndValue()
        Const key = "Software\ProcessIPDFileTests"
        ' Stores the count as a DWORD under HKCU.
        Using k = Registry.CurrentUser.CreateSubKey(key)
            k.SetValue("Count", 5, RegistryValueKind.DWord)
        End Using
        Try
            Dim f As New IPDFile
            Assert.True(f.IsKey(key))
            ' A DWORD value is returned as its decimal text.
            Assert.Equal("5", f.ReadValue(key, "Count"))
            ' Missing entry, missing key.
            Assert.Equal("", f.ReadValue(key, "None"))
            ' A missing key gives False from IsKey and an empty string from ReadValue, with no
            ' exception.
            Assert.False(f.IsKey(key & "\Missing"))
            Assert.Equal("", f.ReadValue(key & "\Missing", "Count"))
        Finally
            ' Runs in Finally, so the key is deleted even when an assert fails.
            Registry.CurrentUser.DeleteSubKeyTree(key)
        End Try
    End Sub

    <Fact>
    Public Sub SquareSlotRefusesMinMaxTypeOutsideZeroToTwo()
        ' Console output is captured because the setter reports a rejected value only there.
        Dim saved = Console.Out
        Dim text As New StringWriter
        Console.SetOut(text)
        Try
            Dim s As New PCDAutoSquareSlot With {.Slot_MinMax_Type = 2}
            ' 3 is rejected and the previous value, 2, is kept.
            s.Slot_MinMax_Type = 3
            Assert.Equal(2, s.Slot_MinMax_Type)
        Finally
            Console.SetOut(saved)
        End Try
        Assert.Contains("Ungültiger Wert for Slot_MinMax_Type", text.ToString())
    End Sub

    <Fact>
    Public Sub TemplatesRoundTripThroughSerializer()
        Dim ser As New ClsSerializer
        Dim deserialize = GetType(ClsSerializer).GetMethod("Deserialize")
        ' The count of public serializable types is fixed at 23, so adding or removing such a type
        ' makes this test fail.
        Dim types = GetType(IPDFile).Assembly.GetTypes().Where(Function(t) t.IsPublic AndAlso t.IsDefined(GetType(SerializableAttribute), False))
        Assert.Equal(23, types.Count())
        For Each t In types
            ' Only writable Integer, Double and String properties get values. Any other property
            ' keeps its default and is not compared.
            Dim props = t.GetProperties().Where(Function(p) p.CanWrite AndAlso {GetType(Integer), GetType(Double), GetType(String)}.Contains(p.PropertyType)).ToList()
            Dim obj = Activator.CreateInstance(t)
            For i = 0 To props.Count - 1
                Dim p = props(i)
                ' Integers 1 or 2 (the square slot's min/max type takes only 0 to 2).
                p.SetValue(obj, If(p.PropertyType Is GetType(Integer), CObj(i Mod 2 + 1), If(p.PropertyType Is GetType(Double), CObj(i + 0.75), CObj("s" & i))))
            Next
            ' Deserialize is generic, so it is bound to each type through MakeGenericMethod and
            ' called by reflection.
            Dim back = deserialize.MakeGenericMethod(t).Invoke(ser, {ser.Serialize(obj)})
            Assert.IsType(t, back)
            For Each p In props
                ' Assert.Equal compares the boxed values, so a Double has to round-trip exactly.
                Assert.Equal(p.GetValue(obj), p.GetValue(back))
            Next
        Next
    End Sub

End Class
