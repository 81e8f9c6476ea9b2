' Shows whether a reference permission is given by level or by group, together with its value, and
' the caller supplies the starting choice and value. OK stores the choice as "Group" or "Level" in
' UseReferLicence and copies the text box into ReferGroupNo or ReferPossibleLevel to match. The
' caller reads these properties after the dialog closes.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' The reference permission of several entries: by level or by group, with its value.
    ''' </summary>
    Public Class FSelectReferMulti
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend rdoLevel_Acs As New RadioButton With {.Name = "rdoLevel_Acs", .Left = 12, .Top = 12, .Width = 120}
        Friend rdoGroup_Acs As New RadioButton With {.Name = "rdoGroup_Acs", .Left = 12, .Top = 40, .Width = 120}
        Friend txtValue As New TextBox With {.Name = "txtValue", .Left = 140, .Top = 24, .Width = 80}
        ''' <summary>
        ''' The buttons are children of this panel docked to the bottom, so their Left and Top are
        ''' measured inside the panel.
        ''' </summary>
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 88, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 184, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal _DeviceInfo As DataObjectV62.CDevice, ByVal strRefer As String, ByVal strNowRefer As String, ByVal _ParameterInfo As CParameterInfo)
            Me.Name = "FSelectReferMulti"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(284, 112)
            ' Only the exact string "Group" selects the group button. Any other value, including
            ' an empty string, selects level.
            rdoGroup_Acs.Checked = (strRefer = "Group")
            rdoLevel_Acs.Checked = Not rdoGroup_Acs.Checked
            ' The current value is shown exactly as given, whichever mode is selected.
            txtValue.Text = strNowRefer
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {rdoLevel_Acs, rdoGroup_Acs, txtValue, pnlButtons_No})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>True when the entries are groups.</summary>
        Public Property IsGroupEdit() As Boolean

        Public Property UseReferLicence() As String
        Public Property ReferPossibleLevel() As String
        Public Property ReferGroupNo() As String

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Only one of ReferGroupNo and ReferPossibleLevel is written, and the other keeps
            ' whatever the caller put there. The text is copied without any check.
            If rdoGroup_Acs.Checked Then
                UseReferLicence = "Group"
                ReferGroupNo = txtValue.Text
            Else
                UseReferLicence = "Level"
                ReferPossibleLevel = txtValue.Text
            End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
