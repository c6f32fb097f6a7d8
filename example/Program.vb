Imports Common.QuavoRio
Imports ValidateControls_VB.ValidateControls

Module Program
    Sub Main()
        Dim checks As New CheckControlsForValidInput()
        Console.WriteLine("IsTextAFloatNumber(""-1.5"") = " & checks.IsTextAFloatNumber("-1.5"))
        Console.WriteLine("LicenseOptionHelper(Nothing) = """ & New LicenseOptionHelper(Nothing).ToString() & """")
        Console.WriteLine("CheckAutoMessLicense() = " & HullLicenseHelper.CheckAutoMessLicense())
    End Sub
End Module
