' Written for the build: the auth-server page's type choice and editors, which no part
' holds (169's NDS over TCP/IP editor aside, whose V3.45 check and definitions differ), in the
' shortest form the page calls. FSelectMode chooses the type of a new server; each editor shows the
' server's number, edits its name and the fields of its type, and on OK registers the entry and checks
' it with the page's own check (Utility.CAuthServerSetting.Validator).
#If PELMEDOR Then
Imports ServerInfo = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports DeviceInfo = DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
#ElseIf ICARUSPH10PLUGIN Then
Imports ServerInfo = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports DeviceInfo = DRADEVIO.bt.psa.v4.DataObjectV65.CDevice
#ElseIf GARTALIA Then
Imports ServerInfo = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports DeviceInfo = DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
#Else
Imports ServerInfo = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports DeviceInfo = DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
#End If

Namespace GUI.Setting.Authentication.AuthServer

    ''' <summary>The type of a server registered in an empty slot, as the data names it.</summary>
    Public Class FSelectMode
        Inherits Form

        Private cmbType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Left = 126, .Top = 12, .Width = 150}

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
#If ICARUSPH10PLUGIN Then
            ' V6.5's page opens no NDS editor: the types it opens.
            cmbType.Items.AddRange(New Object() {"ActiveDirectory", "Ntlm", "Ntlmv2", "Ldap"})
#Else
            cmbType.Items.AddRange(New Object() {"ActiveDirectory", "Ntlm", "Ntlmv2", "Nds", "Ldap", "NdsOverTcpIp"})
#End If
            cmbType.SelectedIndex = 0
            ' The list keeps the types as the data names them and shows each by its ServerType_ text.
            cmbType.FormattingEnabled = True
            AddHandler cmbType.Format, Sub(sender As Object, e As ListControlConvertEventArgs) e.Value = Library.CResource.GetResource("ServerType_" & CStr(e.ListItem), "", "")
            Me.Name = "FSelectMode"
            Me.Text = _ParameterInfo.MessageBoxTitle
            ' The choice labelled as the page's column, as the editors' fields are.
            Me.Controls.Add(New Label With {.Text = Library.CResource.GetResource("ListColumn_ServerType", "", ""), .Left = 12, .Top = 15, .Width = 110})
            Me.Controls.Add(cmbType)
            AddButtons(Me, 48)
        End Sub

        Public Property AuthServerType() As String
            Get
                Return CStr(cmbType.SelectedItem)
            End Get
            Set(ByVal value As String)
                cmbType.SelectedItem = value
            End Set
        End Property

        ' OK and Cancel at the given height; the form closes with their result.
        Friend Shared Sub AddButtons(ByVal frm As Form, ByVal intTop As Integer)
            Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 116, .Top = intTop, .DialogResult = DialogResult.OK}
            Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 200, .Top = intTop, .DialogResult = DialogResult.Cancel}
            frm.Controls.Add(btnOK)
            frm.Controls.Add(btnCancel)
            frm.AcceptButton = btnOK
            frm.CancelButton = btnCancel
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.MaximizeBox = False
            frm.MinimizeBox = False
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ClientSize = New Size(290, intTop + 36)
        End Sub
    End Class

    ''' <summary>A server's name and the fields of its type, each a text box named after its field.</summary>
    Public MustInherit Class FEditServer
        Inherits Form

        Private myParameterInfo As CParameterInfo
        Private myDeviceInfo As DeviceInfo
        Private myEditAuthenticationServerInfo As ServerInfo
        Private myOriginalAuthenticationServerInfo As ServerInfo
        Private myFields As New List(Of KeyValuePair(Of TextBox, Action(Of ServerInfo, String)))
        Private lblNumber As New Label With {.Name = "lblNumber", .Left = 126, .Top = 12, .AutoSize = True}

        Protected Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            Me.Name = Me.GetType().Name
            Me.Text = _ParameterInfo.MessageBoxTitle
            ' The number beside its caption (No.), as 169's editor shows it.
            Me.Controls.Add(New Label With {.Text = Library.CResource.GetResource("ListColumn_No", "", ""), .Left = 12, .Top = 12, .Width = 110})
            Me.Controls.Add(lblNumber)
            AddField("ServerName", Function(o) o.ServerName, Sub(o, v) o.ServerName = v)
            AddFields()
            FSelectMode.AddButtons(Me, 40 + 28 * myFields.Count)
        End Sub

        ''' <summary>The fields of the server's type, by AddField.</summary>
        Protected MustOverride Sub AddFields()

        Protected Sub AddField(ByVal strName As String, ByVal objGet As Func(Of ServerInfo, String), ByVal objSet As Action(Of ServerInfo, String))
            Dim intTop As Integer = 36 + 28 * myFields.Count
            Me.Controls.Add(New Label With {.Text = Library.CResource.GetResource("AuthServer_" & strName, "", ""), .Left = 12, .Top = intTop + 3, .Width = 110})
            Dim txtField As New TextBox With {.Name = "txt" & strName, .Left = 126, .Top = intTop, .Width = 150}
            Me.Controls.Add(txtField)
            AddHandler Me.Load, Sub() txtField.Text = objGet(myEditAuthenticationServerInfo)
            myFields.Add(New KeyValuePair(Of TextBox, Action(Of ServerInfo, String))(txtField, objSet))
        End Sub

        Public Property EditAuthenticationServerInfo() As ServerInfo
            Get
                Return myEditAuthenticationServerInfo
            End Get
            Set(ByVal value As ServerInfo)
                myEditAuthenticationServerInfo = value
                lblNumber.Text = value.Index.PadLeft(2, "0"c)
            End Set
        End Property

        Public WriteOnly Property OriginalAuthenticationServerInfo() As ServerInfo
            Set(ByVal value As ServerInfo)
                myOriginalAuthenticationServerInfo = value
            End Set
        End Property

        ' The fields into the entry, which is registered; a value the check refuses keeps the dialog open.
        Private Sub FEditServer_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If Me.DialogResult <> DialogResult.OK Then Return
            For Each objField As KeyValuePair(Of TextBox, Action(Of ServerInfo, String)) In myFields
                objField.Value.Invoke(myEditAuthenticationServerInfo, objField.Key.Text)
            Next
            If Not myEditAuthenticationServerInfo.IsEntryInfo Then myEditAuthenticationServerInfo.IsEntryInfo = True
            Dim strMessageCode As String = ""
            If Not Utility.CAuthServerSetting.Validator(myEditAuthenticationServerInfo, CInt(myEditAuthenticationServerInfo.Index) - 1, myDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList, strMessageCode) Then
                e.Cancel = True
                Call New Library.CMessageBox(myParameterInfo.MessageBoxTitle).ShowErrorMsg(strMessageCode)
            End If
        End Sub
    End Class

    Public Class FEditActiveDirectory
        Inherits FEditServer
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
        Protected Overrides Sub AddFields()
            AddField("ActiveDirectoryDomain", Function(o) o.ActiveDirectoryInfo.ActiveDirectoryDomain, Sub(o, v) o.ActiveDirectoryInfo.ActiveDirectoryDomain = v)
        End Sub
    End Class

    Public Class FEditNTLMv1
        Inherits FEditServer
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
        Protected Overrides Sub AddFields()
            AddField("NtlmDomain", Function(o) o.NtlmInfo.NtlmDomain, Sub(o, v) o.NtlmInfo.NtlmDomain = v)
        End Sub
    End Class

    Public Class FEditNTLMv2
        Inherits FEditNTLMv1
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
    End Class

#If Not ICARUSPH10PLUGIN Then
    ' V6.5's servers hold no NDS information.
    Public Class FEditNDS
        Inherits FEditServer
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
        Protected Overrides Sub AddFields()
            AddField("NdsTree", Function(o) o.NdsInfo.NdsTree, Sub(o, v) o.NdsInfo.NdsTree = v)
            AddField("NdsContext", Function(o) o.NdsInfo.NdsContext, Sub(o, v) o.NdsInfo.NdsContext = v)
        End Sub
    End Class

    Public Class FEditNDSoverTcpip
        Inherits FEditNDS
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
    End Class
#End If

    Public Class FEditLDAP
        Inherits FEditServer
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DeviceInfo)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub
        Protected Overrides Sub AddFields()
            AddField("ServerAddress", Function(o) o.LdapServerInfo.ServerAddress, Sub(o, v) o.LdapServerInfo.ServerAddress = v)
            AddField("PortNo", Function(o) o.LdapServerInfo.PortNo, Sub(o, v) o.LdapServerInfo.PortNo = v)
            AddField("SearchBase", Function(o) o.LdapServerInfo.SearchBase, Sub(o, v) o.LdapServerInfo.SearchBase = v)
            AddField("SearchAttribute", Function(o) o.LdapServerInfo.SearchAttribute, Sub(o, v) o.LdapServerInfo.SearchAttribute = v)
        End Sub
    End Class

End Namespace
