Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Main
    ''' <summary>
    ''' Asks for the crypto key of a backup file (*.bin) before the address book (DoRestore) or the
    ''' auth settings (DoAuthRestore) are imported from it. With EnableConfirm the key is typed twice.
    ''' </summary>
    Public Class FInputCryptoKey
        Inherits System.Windows.Forms.Form

        Public Enum OpenMode
            DoRestore
            DoAuthRestore
        End Enum

        Private lblKey_Acs As New Label With {.Name = "lblKey_Acs", .Left = 12, .Top = 16, .Width = 120}
        Private txtKey As New TextBox With {.Name = "txtKey", .Left = 140, .Top = 12, .Width = 200, .UseSystemPasswordChar = True}
        Private lblConfirm_Acs As New Label With {.Name = "lblConfirm_Acs", .Left = 12, .Top = 46, .Width = 120}
        Private txtConfirm As New TextBox With {.Name = "txtConfirm", .Left = 140, .Top = 42, .Width = 200, .UseSystemPasswordChar = True}
        Private WithEvents btnOK_AcsD As New Button With {.Name = "btnOK_AcsD", .Left = 160, .Top = 80, .Width = 85}
        Private btnCancel_AcsD As New Button With {.Name = "btnCancel_AcsD", .Left = 255, .Top = 80, .Width = 85, .DialogResult = DialogResult.Cancel}

        Private m_HelpFolderPath As String
        Private m_Mode As OpenMode

        ''' <summary>
        ''' The key of a card driver file (FilePath): OK reads the file into ConfigFile.
        ''' </summary>
        Public Sub New(ByVal _HelpFolderPath As String)
            Me.New(_HelpFolderPath, OpenMode.DoRestore)
            Me.EnableConfirm = False
        End Sub

        ''' <summary>The card driver file whose key is asked for.</summary>
        Public Property FilePath() As String = ""

        ''' <summary>The card driver file's data, read on OK.</summary>
        Public Property ConfigFile() As String = ""

        Public Sub New(ByVal _HelpFolderPath As String, ByVal _Mode As OpenMode)
            m_HelpFolderPath = _HelpFolderPath
            m_Mode = _Mode
            Me.Name = "FInputCryptoKey"
            Me.Text = CResource.GetResource("GUI.Main.FInputCryptoKey", "", "")                       ' Crypto key
            lblKey_Acs.Text = CResource.GetResource("GUI.Main.FInputCryptoKey.lblKey_Acs", "", "")         ' Crypto key:
            lblConfirm_Acs.Text = CResource.GetResource("GUI.Main.FInputCryptoKey.lblConfirm_Acs", "", "") ' Confirm:
            btnOK_AcsD.Text = CResource.GetResource("GUI.Main.FInputCryptoKey.btnOK_AcsD", "", "")         ' OK
            btnCancel_AcsD.Text = CResource.GetResource("GUI.Main.FInputCryptoKey.btnCancel_AcsD", "", "") ' Cancel
            Me.ClientSize = New Drawing.Size(356, 116)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Controls.AddRange(New Control() {lblKey_Acs, txtKey, lblConfirm_Acs, txtConfirm, btnOK_AcsD, btnCancel_AcsD})
            Me.AcceptButton = btnOK_AcsD
            Me.CancelButton = btnCancel_AcsD
        End Sub

        ''' <summary>
        ''' Whether the key is typed a second time to confirm it.
        ''' </summary>
        Public Property EnableConfirm() As Boolean
            Get
                Return txtConfirm.Visible
            End Get
            Set(ByVal value As Boolean)
                txtConfirm.Visible = value
                lblConfirm_Acs.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' The key typed in.
        ''' </summary>
        Public Property Key() As String
            Get
                Return txtKey.Text
            End Get
            Set(ByVal value As String)
                txtKey.Text = value
            End Set
        End Property

        Private Sub btnOK_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_AcsD.Click
            If EnableConfirm AndAlso txtKey.Text <> txtConfirm.Text Then
                Dim msg As New CMessageBox(Me.Text)
                msg.ShowErrorMsg("Message_CryptoKeyMismatch", "")
                Return
            End If
            If FilePath <> "" Then ConfigFile = IO.File.ReadAllText(FilePath)
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
