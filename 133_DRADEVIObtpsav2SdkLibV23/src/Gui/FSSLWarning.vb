' Shared by the v2/v3 SdkLibs: 098 (SdkLib) and 105 (SdkLibV31) compile this file too, each under its own root namespace.
Namespace Gui

    ''' <summary>
    ''' Shows the device and the certificate it gave over SSL and asks whether to trust it:
    ''' Yes or No.
    ''' </summary>
    Public Class FSSLWarning
        Inherits Form

        Private ReadOnly lblWarning As New Label
        Private ReadOnly lblInfo As New Label
        Private ReadOnly btnYes As New Button
        Private ReadOnly btnNo As New Button

        Public Property DeviceName As String
        Public Property DeviceIPAddress As String
        Public Property ModelName As String
        Public Property GroupName As String
        Public Property Issuer As String
        Public Property Subject As String
        Public Property Term As String

        Public Sub New()
            Me.Name = "FSSLWarning"
            Me.Text = "SSL Certificate"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Drawing.Size(400, 236)
            lblWarning.Text = "The device's SSL certificate could not be verified. Trust it and connect?"
            lblWarning.SetBounds(12, 12, 376, 32)
            lblInfo.SetBounds(12, 48, 376, 140)
            btnYes.Name = "btnYes"
            btnYes.Text = "Yes"
            btnYes.DialogResult = DialogResult.Yes
            btnYes.SetBounds(232, 200, 75, 25)
            btnNo.Name = "btnNo"
            btnNo.Text = "No"
            btnNo.DialogResult = DialogResult.No
            btnNo.SetBounds(313, 200, 75, 25)
            Me.Controls.AddRange(New Control() {lblWarning, lblInfo, btnYes, btnNo})
            Me.CancelButton = btnNo
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            lblInfo.Text = String.Join(Environment.NewLine, New String() {DeviceName, DeviceIPAddress, ModelName, GroupName, Issuer, Subject, Term})
            MyBase.OnLoad(e)
        End Sub

    End Class

End Namespace
