Namespace GUI.Main.FileIO
    ''' <summary>
    ''' Asks for the crypto key of a backup file (*.bin) that the import opens: the key, and when
    ''' EnableConfirm is set, the key again. OK hands back the key in Key.
    ''' </summary>
    Public Class FInputCryptoKey
        Inherits System.Windows.Forms.Form

        ''' <summary>What the key opens: a backup for the address book, or for the auth settings.</summary>
        Public Enum OpenMode
            DoRestore
            DoAuthRestore
        End Enum

        Friend lblPassword_Acs As New Label
        Friend txtPassword As New TextBox
        Friend lblPasswordConfirm_Acs As New Label
        Friend txtPasswordConfirm As New TextBox
        Friend WithEvents btnOK As New Button
        Friend btnCancel As New Button
        Private ReadOnly m_Mode As OpenMode

        Public Sub New(ByVal strHelpFolderPath As String, ByVal mode As OpenMode)
            m_Mode = mode
            Me.Name = "FInputCryptoKey"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ClientSize = New Size(400, 130)
            Dim top As Integer = 15
            For Each pair As Control() In {New Control() {lblPassword_Acs, txtPassword}, New Control() {lblPasswordConfirm_Acs, txtPasswordConfirm}}
                pair(0).SetBounds(12, top + 3, 150, 20)
                pair(1).SetBounds(170, top, 218, 21)
                CType(pair(1), TextBox).UseSystemPasswordChar = True
                top += 32
            Next
            lblPassword_Acs.Name = "lblPassword_Acs"
            txtPassword.Name = "txtPassword"
            lblPasswordConfirm_Acs.Name = "lblPasswordConfirm_Acs"
            txtPasswordConfirm.Name = "txtPasswordConfirm"
            btnOK.Name = "btnOK"
            btnOK.SetBounds(206, 92, 88, 26)
            btnCancel.Name = "btnCancel"
            btnCancel.SetBounds(300, 92, 88, 26)
            btnCancel.DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lblPassword_Acs, txtPassword, lblPasswordConfirm_Acs, txtPasswordConfirm, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        ''' <summary>When set, the key is asked twice and both must be the same.</summary>
        Public Property EnableConfirm() As Boolean
            Get
                Return txtPasswordConfirm.Visible
            End Get
            Set(ByVal value As Boolean)
                txtPasswordConfirm.Visible = value
                lblPasswordConfirm_Acs.Visible = value
            End Set
        End Property

        ''' <summary>The key typed.</summary>
        Public ReadOnly Property Key() As String
            Get
                Return txtPassword.Text
            End Get
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If EnableConfirm AndAlso txtPassword.Text <> txtPasswordConfirm.Text Then
                Dim msg As New Library.CMessageBox(Me.Text)
                msg.ShowErrorMsg("GUI.Main.FileIO.FInputCryptoKey.PasswordError", "")
                Return
            End If
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
