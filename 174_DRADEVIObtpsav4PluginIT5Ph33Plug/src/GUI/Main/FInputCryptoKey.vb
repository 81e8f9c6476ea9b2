Namespace GUI.Main
    ''' <summary>
    ''' Asked when a new local file is made for a device with FeliCa Private cards: the key of the
    ''' card driver's config file chosen before (FilePath). On OK the file is read and decrypted with
    ''' the key (162's CCryptoController); ConfigFile is then the config in Base64, as the device's
    ''' LoadableDriverData holds it. A key that does not open the file is refused and asked again.
    ''' </summary>
    Public Class FInputCryptoKey
        Inherits Form

        Friend lblKey As New Label With {.Name = "lblKey"}
        Friend txtKey As New TextBox With {.Name = "txtKey", .UseSystemPasswordChar = True}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs"}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .DialogResult = DialogResult.Cancel}

        Public Property FilePath() As String = ""
        Public Property ConfigFile() As String = ""

        Public Sub New(ByVal strHelpFolderPath As String)
            Me.Name = "FInputCryptoKey"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ClientSize = New Size(400, 90)
            lblKey.SetBounds(12, 15, 150, 20)
            txtKey.SetBounds(170, 12, 218, 21)
            btnOK_Acs.SetBounds(206, 52, 88, 26)
            btnCancel_Acs.SetBounds(300, 52, 88, 26)
            Me.Controls.AddRange(New Control() {lblKey, txtKey, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            Dim config As Byte() = Nothing
            Dim crypto As New DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
            If IO.File.Exists(Me.FilePath) AndAlso crypto.DecryptCheckAndGetUserConfigFile(IO.File.ReadAllBytes(Me.FilePath), txtKey.Text, config) Then
                Me.ConfigFile = Convert.ToBase64String(config)
                Me.DialogResult = DialogResult.OK
            Else
                Dim msg As New Library.CMessageBox(Me.Text)
                msg.ShowErrorMsg("Message_FailedFileUnmatchPassword", "")
            End If
        End Sub
    End Class
End Namespace
