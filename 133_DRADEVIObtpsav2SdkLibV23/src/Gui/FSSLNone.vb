' Shared by the v2/v3 SdkLibs: 098 (SdkLib) and 105 (SdkLibV31) compile this file too, each under its own root namespace.
Namespace Gui

    ''' <summary>
    ''' Warns that the device is reached without SSL: OK goes on, Cancel stops.
    ''' </summary>
    Public Class FSSLNone
        Inherits Form

        Private ReadOnly lblDescription As New Label
        Private ReadOnly lblInfo As New Label
        Private ReadOnly btnOK As New Button
        Private ReadOnly btnCancel As New Button

        ''' <summary>
        ''' Set these four before ShowDialog, because OnLoad reads them once when the form first
        ''' loads.
        ''' </summary>
        Public Property RegisterName As String
        Public Property IpAddress As String
        Public Property GroupName As String
        Public Property ModelName As String

        Public Sub New()
            Me.Name = "FSSLNone"
            Me.Text = "Connection without SSL"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Drawing.Size(360, 166)
            lblDescription.Text = "SSL is not set on this device: its data are sent unencrypted. OK goes on without SSL, Cancel stops."
            lblDescription.SetBounds(12, 12, 336, 32)
            lblInfo.SetBounds(12, 48, 336, 80)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            ' Clicking either button closes the modal dialog with that button's DialogResult, so
            ' no click handler is needed.
            btnOK.DialogResult = DialogResult.OK
            btnOK.SetBounds(192, 134, 75, 25)
            btnCancel.Name = "btnCancel"
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(273, 134, 75, 25)
            Me.Controls.AddRange(New Control() {lblDescription, lblInfo, btnOK, btnCancel})
            ' Enter picks OK and Esc picks Cancel.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Shows the register name, IP address, model and group, one per line in that order. A
            ' property left Nothing gives an empty line, since String.Join treats null elements as
            ' empty.
            lblInfo.Text = String.Join(Environment.NewLine, New String() {RegisterName, IpAddress, ModelName, GroupName})
            MyBase.OnLoad(e)
        End Sub

    End Class

End Namespace
