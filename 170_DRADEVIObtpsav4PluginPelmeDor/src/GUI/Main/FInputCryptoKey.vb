Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Main
    ''' <summary>
    ''' Asked when a new local file's device reads FeliCa private cards: the key of the card
    ''' driver file chosen before (FilePath). OK with a key gives the file's data as the device
    ''' keeps it (ConfigFile, Base64 as the SdkLib's SetConfigString stores it).
    ''' </summary>
    Public Class FInputCryptoKey
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblPassword_Acs As New Label With {.Name = "lblPassword_Acs", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtPassword As New TextBox With {.Name = "txtPassword", .Left = 140, .Top = 12, .Width = 180, .UseSystemPasswordChar = True}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 136, .Top = 52, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 232, .Top = 52, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>The card driver file.</summary>
        Public Property FilePath() As String = ""

        ''' <summary>The file's data, set when OK was pressed.</summary>
        Public Property ConfigFile() As String = ""

        Public Sub New(ByVal strHelpFolderPath As String)
            Me.Name = "FInputCryptoKey"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(336, 90)
            Me.Controls.AddRange(New Control() {lblPassword_Acs, txtPassword, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If txtPassword.Text = "" Then Return
            ConfigFile = Convert.ToBase64String(IO.File.ReadAllBytes(FilePath))
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
