Imports ValidateControls_VB.ValidateControls
Imports Xunit

Public Class ValidateControlsTests
    <Fact>
    Public Sub CharacterChecks()
        Dim c As New CheckControlsForValidInput()
        ' The checks look at allowed characters, not number syntax, so "-.-1" passes, "1e5" fails
        ' on its "e", and "²" counts as a digit for IsTextANumber but not for
        ' IsTextAPositiveIntNumber.
        Assert.True(c.IsTextAFloatNumber("-.-1"))
        Assert.False(c.IsTextAFloatNumber("1e5"))
        Assert.True(c.IsTextANumber("²"))
        Assert.False(c.IsTextANumber("12a"))
        Assert.True(c.IsTextAPositiveFloatNumber("3.14"))
        Assert.False(c.IsTextAPositiveFloatNumber("-3"))
        Assert.True(c.IsTextAPositiveIntNumber("42"))
        Assert.False(c.IsTextAPositiveIntNumber("²"))
    End Sub
End Class
