Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix

''' <summary>
''' The import dialogs' labelled text box (PsaTextBox, as frmInputPassword sets up its user ID and
''' password boxes) and the check type that decides whether typed text is rewritten.
''' </summary>
Public Class PsaTextBoxTests

    <Fact>
    Public Sub ChangeStripsProhibitedCharactersAndNoOperationKeepsWhatIsTyped()
        ' The password box as the dialog has it: designer's NoOperation, ASCII characters only.
        Dim password As New PsaTextBox With {.CheckType = Check.Status.Type.NoOperation, .CharacterType = 15}
        password.TextControl.Text = "pässwort"
        Assert.Equal("pässwort", password.Text)
        Assert.True(password.IsError)

        Dim changing As New PsaTextBox With {.CheckType = Check.Status.Type.Change, .CharacterType = 15, .ProhibitCharacters = "#"}
        changing.TextControl.Text = "ab#c"
        Assert.Equal("abc", changing.Text)
    End Sub

End Class
