Imports Common.QuavoRio
Imports ValidateControls_VB.ValidateControls

Module Program
    Sub Main()
        Dim checks As New CheckControlsForValidInput()
        ' The Boolean result is concatenated with the label text, so it prints as True or False.
        Console.WriteLine("IsTextAFloatNumber(""-1.5"") = " & checks.IsTextAFloatNumber("-1.5"))
        ' The quotes around the result make an empty string from ToString visible as two quote
        ' marks.
        Console.WriteLine("LicenseOptionHelper(Nothing) = """ & New LicenseOptionHelper(Nothing).ToString() & """")
        Console.WriteLine("CheckAutoMessLicense() = " & HullLicenseHelper.CheckAutoMessLicense())

        ' Connect to the measuring software (here its stand-in), open a program, add and list comments.
        Dim pcd As New Common.PCDConnect.PCDConnect()
        Console.WriteLine("Connect() = " & pcd.Connect())
        Dim pp = pcd.OpenPartProgram("C:\Routines\MyPart.prg")
        Console.WriteLine("Opened: " & pp.Name)
        ' Add returns the new command, so its Comment can be set in the same statement without
        ' keeping a variable.
        pp.Commands.Add("COMMENT").Comment = "Checked by the example"
        ' Only commands whose IsComment is True are printed, each with its Type and its Comment
        ' text.
        For Each cmd In pp.Commands.Where(Function(c) c.IsComment)
            Console.WriteLine($"Comment ({cmd.Type}): {cmd.Comment}")
        Next
        pcd.Disconnect()
    End Sub
End Module
