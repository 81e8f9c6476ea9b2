Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library

Namespace GUI.Setting.Address.SpeedDial
    ''' <summary>
    ''' The send mode of a new address entry: one radio button per mode. OK sets it on EditAbbr.
    ''' </summary>
    Public Class FSelectMode
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend grpSendMode As New GroupBox With {.Name = "grpSendMode", .Left = 12, .Top = 12, .Width = 260, .Height = 196}
        Friend ctlSendMode As New Panel With {.Name = "ctlSendMode", .Dock = DockStyle.Fill}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 88, .Top = 220, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 184, .Top = 220, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myModes() As String = {"Email", "Ftp", "Smb", "Fax", "Box", "Ifax"}
        Private myButtons As New List(Of RadioButton)

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV41.CDevice)
            Me.Name = "FSelectMode"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(284, 256)
            For i As Integer = 0 To myModes.Length - 1
                Dim rdo As New RadioButton With {.Name = "rdo" & myModes(i) & "_Acs", .Left = 12, .Top = 20 + i * 24, .Width = 220, .Text = myModes(i), .Checked = (i = 0)}
                myButtons.Add(rdo)
                ctlSendMode.Controls.Add(rdo)
            Next
            grpSendMode.Controls.Add(ctlSendMode)
            Me.Controls.AddRange(New Control() {grpSendMode, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property EditAbbr() As DataObjectV41.Device.Address.CAbbr

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            For i As Integer = 0 To myButtons.Count - 1
                If myButtons(i).Checked Then EditAbbr.SendConfiguration.AddressInfo.SendMode = myModes(i)
            Next
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
