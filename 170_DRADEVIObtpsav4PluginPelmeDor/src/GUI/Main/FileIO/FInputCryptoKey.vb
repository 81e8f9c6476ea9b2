' Asks for the crypto key of a backup file in a fixed dialog. The caller sets EnableConfirm, and
' Key if it wants a prefilled value, before showing the dialog, then reads Key once DialogResult
' is OK. OK closes the dialog only when confirmation is off or both boxes match. Cancel closes it
' with DialogResult.Cancel but leaves the typed text in Key, so the result must be checked first.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Main.FileIO
    ''' <summary>
    ''' The crypto key of a backup file: OK keeps the typed key in Key (with EnableConfirm, only
    ''' when its confirmation matches).
    ''' </summary>
    Public Class FInputCryptoKey
        Inherits Form

        ''' <summary>What the key opens: an address book restore or an auth settings restore.</summary>
        Public Enum OpenMode
            DoRestore
            DoAuthRestore
        End Enum

        Friend ToolTip1 As New ToolTip
        Friend lblPassword_Acs As New Label With {.Name = "lblPassword_Acs", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtPassword As New TextBox With {.Name = "txtPassword", .Left = 140, .Top = 12, .Width = 180, .UseSystemPasswordChar = True}
        Friend lblPasswordConfirm_Acs As New Label With {.Name = "lblPasswordConfirm_Acs", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtPasswordConfirm As New TextBox With {.Name = "txtPasswordConfirm", .Left = 140, .Top = 44, .Width = 180, .UseSystemPasswordChar = True}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 136, .Top = 84, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 232, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Both text boxes mask their input, and the second row starts at y 44 so that hiding it
        ''' leaves the single-entry layout.
        ''' </summary>
        Public Sub New(ByVal strHelpFolderPath As String, ByVal enmMode As OpenMode)
            Me.Name = "FInputCryptoKey"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(336, 120)
            Me.Controls.AddRange(New Control() {lblPassword_Acs, txtPassword, lblPasswordConfirm_Acs, txtPasswordConfirm, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>True when the key must be typed twice.</summary>
        Public Property EnableConfirm() As Boolean
            Get
                ' Visible reads True only while the text box and all its parents are visible.
                ' Before the dialog is shown this returns False even after it was set True, while
                ' inside btnOK_Click it reflects the setting.
                Return txtPasswordConfirm.Visible
            End Get
            Set(ByVal value As Boolean)
                ' The label is hidden together with its box so that single-entry mode shows one
                ' row.
                txtPasswordConfirm.Visible = value
                lblPasswordConfirm_Acs.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the first text box directly, so a value set before showing appears
        ''' prefilled and masked.
        ''' </summary>
        Public Property Key() As String
            Get
                Return txtPassword.Text
            End Get
            Set(ByVal value As String)
                txtPassword.Text = value
            End Set
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' With confirmation on, a mismatch shows the resource message and returns without a
            ' result, so the dialog stays open for another try. With confirmation off, any text is
            ' accepted, an empty one included.
            If EnableConfirm AndAlso txtPassword.Text <> txtPasswordConfirm.Text Then
                MessageBox.Show(Me, CResource.GetResource("GUI.Main.FileIO.FInputCryptoKey.PasswordError", "", ""), Me.Text)
                Return
            End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
