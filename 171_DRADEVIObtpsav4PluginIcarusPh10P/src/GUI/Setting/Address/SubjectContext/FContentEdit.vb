' Modal editor for one mail body in the scan settings. The caller sets EditScan and EditIndex
' before ShowDialog. OnLoad copies that row's content into the text box, and OK writes the text
' back into the same object the caller passed in. Cancel closes without writing, so the scan data
' stays as it was. A positive integer MaxLength from the definition limits typing.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Setting.Address.SubjectContext
    ''' <summary>
    ''' The editor of one mail text (body) of the scan settings: OK writes the text into the row
    ''' EditIndex of EditScan, up to the definition's maximum length.
    ''' </summary>
    Public Class FContentEdit
        Inherits Form

        Private Const RES As String = "GUI.Setting.Address.SubjectContext.FContentEdit"
        Friend ToolTip1 As New ToolTip
        Friend lblTitle_Acs As New Label With {.Name = "lblTitle_Acs", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtMailInfo As New TextBox With {.Name = "txtMailInfo", .Left = 12, .Top = 40, .Width = 356, .Height = 120, .Multiline = True}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 172, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 172, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Index into EditScan.ContentSettingList; both properties must be set before the form
        ''' loads.
        ''' </summary>
        Public Property EditIndex() As Integer
        Public Property EditScan() As DataObjectV65.Device.AdminSetting.Permanent.CScan
        Public Property OriginalScan() As DataObjectV65.Device.AdminSetting.Permanent.CScan

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV65.CDevice, ByVal _Define As CDefineItem)
            Me.Name = "FContentEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 208)
            Me.Controls.AddRange(New Control() {lblTitle_Acs, txtMailInfo, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Text = CResource.GetResource(RES, "", "")
            lblTitle_Acs.Text = CResource.GetResource(RES & ".lblTitle_Acs", "", "")
            btnOK.Text = CResource.GetResource(RES & ".pnlButtons.btnOK", "", "")
            btnCancel.Text = CResource.GetResource(RES & ".pnlButtons.btnCancel", "", "")
            Dim intMaxLength As Integer
            ' The limit applies only when the definition exists and its MaxLength parses to a
            ' positive integer: "256" sets 256, while "", "0" or "abc" keep the text box's
            ' default.
            If _Define IsNot Nothing AndAlso Integer.TryParse(_Define.MaxLength, intMaxLength) AndAlso intMaxLength > 0 Then txtMailInfo.MaxLength = intMaxLength
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' Read here rather than in the constructor because the caller sets EditScan and
            ' EditIndex after construction. MaxLength does not truncate text set this way, only
            ' typing.
            txtMailInfo.Text = EditScan.ContentSettingList(EditIndex).Content
        End Sub

        ''' <summary>
        ''' Writes into the caller's CScan object in place. Setting DialogResult closes the modal
        ''' dialog with OK.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            EditScan.ContentSettingList(EditIndex).Content = txtMailInfo.Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
