Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Main.Controls
    ''' <summary>
    ''' Asks which of the device's registered authentication servers the users imported from LDAP
    ''' belong to (CFileAccess.LoadUserFromLDAP, when the device has more than one). The servers are
    ''' listed as "Index:ServerName"; the device's default server is selected first.
    ''' </summary>
    Public Class FAuthServerSelect
        Inherits System.Windows.Forms.Form

        Friend lblDescription As New Label With {.Name = "lblDescription", .Left = 12, .Top = 12, .Width = 300}
        Friend cmbAuthServerList As New ComboBox With {.Name = "cmbAuthServerList", .Left = 12, .Top = 40, .Width = 300, .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 156, .Top = 80}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 240, .Top = 80, .DialogResult = DialogResult.Cancel}

        Private myServers As New List(Of DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo)
        Private mySelectedAuthServerName As String = ""

        ''' <summary>The address the LDAP records came from; kept for the caller, the list does not use it.</summary>
        Public Property TargerIp() As System.Net.IPAddress
        ''' <summary>The Index of the server selected first (the device's default server).</summary>
        Public Property DefaultIndex() As Integer

        Public Sub New(ByVal _ParameterInfo As CParameterInfo)
            Me.Name = "FAuthServerSelect"
            Me.Text = _ParameterInfo.MessageBoxTitle
            Me.ClientSize = New Drawing.Size(330, 116)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            lblDescription.Text = CResource.GetResource("GUI.Main.Controls.FAuthServerSelect.lblDescription", "", "")
            btnOK.Text = CResource.GetResource("GUI.Main.Controls.FAuthServerSelect.btnOK", "", "")
            btnCancel.Text = CResource.GetResource("GUI.Main.Controls.FAuthServerSelect.btnCancel", "", "")
            Me.Controls.AddRange(New Control() {lblDescription, cmbAuthServerList, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
        End Sub

        ''' <summary>The device's servers; the registered ones are listed.</summary>
        Public WriteOnly Property AuthServerList() As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList
            Set(ByVal value As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfoList)
                myServers.Clear()
                cmbAuthServerList.Items.Clear()
                For Each server As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo In value
                    If server.IsEntry Then
                        myServers.Add(server)
                        cmbAuthServerList.Items.Add(server.Index & ":" & server.ServerName)
                    End If
                Next
            End Set
        End Property

        Public ReadOnly Property SelectedAuthServerName() As String
            Get
                Return mySelectedAuthServerName
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If myServers.Count > 0 Then cmbAuthServerList.SelectedIndex = Math.Max(0, myServers.FindIndex(Function(s) s.Index = CStr(DefaultIndex)))
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If cmbAuthServerList.SelectedIndex >= 0 Then mySelectedAuthServerName = myServers(cmbAuthServerList.SelectedIndex).ServerName
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
