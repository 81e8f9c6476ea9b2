' Written for plug-in 176, which holds the IC-card server page (MfpICCServerGroupServerInfo) but no part holds its
' editor: the shortest form the page calls (the server to edit and its loaded state, shown as a dialog) and the
' page's columns show (the server's address and kind), with the port and search base a server is reached by.
#If DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#End If

Namespace GUI.Setting.Authentication.AuthServer
    ''' <summary>
    ''' The editor of one IC-card server: OK writes its address, kind (Windows server or other), port
    ''' and search base into EditIccServerGroupServerInfo.
    ''' </summary>
    Public Class FEditIccServerGroupServer
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblServerAddress_Acs As New Label With {.Name = "lblServerAddress_Acs", .Text = "Server address:", .Left = 12, .Top = 16, .Width = 110}
        Friend txtServerAddress As New TextBox With {.Name = "txtServerAddress", .Left = 130, .Top = 12, .Width = 230}
        Friend grpServerKind As New GroupBox With {.Name = "grpServerKind", .Text = "Server kind", .Left = 12, .Top = 40, .Width = 348, .Height = 48}
        Friend rdoWinServer As New RadioButton With {.Name = "rdoWinServer", .Text = "Windows server", .Left = 10, .Top = 18, .Width = 160}
        Friend rdoOther As New RadioButton With {.Name = "rdoOther", .Text = "Other", .Left = 180, .Top = 18, .Width = 150}
        Friend lblPortNo_Acs As New Label With {.Name = "lblPortNo_Acs", .Text = "Port:", .Left = 12, .Top = 100, .Width = 110}
        Friend txtPortNo As New TextBox With {.Name = "txtPortNo", .Left = 130, .Top = 96, .Width = 80}
        Friend lblSearchBase_Acs As New Label With {.Name = "lblSearchBase_Acs", .Text = "Search base:", .Left = 12, .Top = 132, .Width = 110}
        Friend txtSearchBase As New TextBox With {.Name = "txtSearchBase", .Left = 130, .Top = 128, .Width = 230}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 176, .Top = 166, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 272, .Top = 166, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Property EditIccServerGroupServerInfo() As CIccServerGroupServerInfo
        Public Property OriginalIccServerGroupServerInfo() As CIccServerGroupServerInfo

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            Me.Name = Me.GetType().Name
            Me.Text = "IC card server"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(372, 202)
            grpServerKind.Controls.AddRange(New Control() {rdoWinServer, rdoOther})
            Me.Controls.AddRange(New Control() {lblServerAddress_Acs, txtServerAddress, grpServerKind, lblPortNo_Acs, txtPortNo, lblSearchBase_Acs, txtSearchBase, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        ''' <summary>The server the dialog edits (035's simple-group server editor hands its own).</summary>
        Protected Overridable ReadOnly Property EditServer() As Object
            Get
                Return EditIccServerGroupServerInfo
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            With EditServer
                txtServerAddress.Text = .ServerAddress
                rdoOther.Checked = .ServerKind = CIccServerGroupServerInfo.ServerKind_Other
                rdoWinServer.Checked = Not rdoOther.Checked
                txtPortNo.Text = .PortNo
                txtSearchBase.Text = .SearchBase
            End With
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            With EditServer
                .ServerAddress = txtServerAddress.Text
                .ServerKind = If(rdoOther.Checked, CIccServerGroupServerInfo.ServerKind_Other, CIccServerGroupServerInfo.ServerKind_WinServer)
                .PortNo = txtPortNo.Text
                .SearchBase = txtSearchBase.Text
            End With
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
