' A password dialog for an encrypted settings file. The caller sets FilePath before showing it. On
' OK, the whole file is read and its bytes and the typed password go to CCryptoController's
' DecryptCheckAndGetUserConfigFile. When that returns True, the output becomes RowFile and the
' dialog closes with OK. Otherwise a ConfigFileError warning is shown and the dialog stays open,
' so the user can retry or cancel.
Imports System.IO
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController

Namespace Library.CommonForm
    ''' <summary>
    ''' Asks for the password of the chosen settings file (FilePath) and, on OK, decrypts it into
    ''' RowFile; a wrong password or an unreadable file keeps the dialog open with a message.
    ''' </summary>
    Public Class FInputPass
        Inherits System.Windows.Forms.Form

        Public Property FilePath As String
        ''' <summary>
        ''' Assigned only when the check succeeds.
        ''' </summary>
        Public Property RowFile As Byte()

        Friend WithEvents lblTitle As New Label With {.Name = "lblTitle", .Location = New Point(12, 12), .Size = New Size(360, 30)}
        Friend WithEvents lblPassword As New Label With {.Name = "lblPassword", .Location = New Point(12, 50), .Size = New Size(120, 20)}
        Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .Location = New Point(140, 48), .Size = New Size(230, 20), .UseSystemPasswordChar = True}
        Friend WithEvents OK_Button As New Button With {.Name = "OK_Button", .Location = New Point(214, 84), .Size = New Size(75, 25)}
        Friend WithEvents Cancel_Button As New Button With {.Name = "Cancel_Button", .Location = New Point(295, 84), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}
        Friend WithEvents ToolTip1 As New ToolTip

        Public Sub New()
            Me.Name = "FInputPass"
            Me.ClientSize = New Size(384, 121)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.Controls.AddRange(New Control() {lblTitle, lblPassword, txtPassword, OK_Button, Cancel_Button})
            Me.AcceptButton = OK_Button
            Me.CancelButton = Cancel_Button
        End Sub

        Private Sub FInputPass_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            ' The texts and tooltips are applied at Load, after the constructor has added the
            ' controls they are looked up for.
            CFormUtility.SetCommonFormStyle(Me, ToolTip1)
        End Sub

        Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
            Dim decrypted As Byte() = Nothing
            Try
                ' An unreadable file raises IOException inside this Try block.
                If New CCryptoController().DecryptCheckAndGetUserConfigFile(File.ReadAllBytes(FilePath), txtPassword.Text, decrypted) Then
                    RowFile = decrypted
                    Me.DialogResult = DialogResult.OK
                    Return
                End If
            Catch ex As IOException
            End Try
            ' Reached when the check returns False or the read fails with IOException;
            ' DialogResult is left unset, so the dialog stays open.
            CMessageBox.ShowWarning("ConfigFileError")
        End Sub
    End Class
End Namespace
