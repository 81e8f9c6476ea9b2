' Shows and edits a WebDAV destination with four text boxes (folder URL, user, password and port)
' and check boxes for SSL and proxy. As in the SMB control, the #If branch chosen by the build
' symbol fixes where CWebDavMode, PsaInputText and the DefAbbr definitions come from. The #Else
' branch serves when no listed symbol is set. InitControl hands definitions to the text boxes
' only. ObjectToGUI and GUIToObject then move all six values between the controls and a
' CWebDavMode, one control per property.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Address.CAbbr
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Address.CAbbr
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Address.CAbbr
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Address.CAbbr
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Address.CAbbr
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Address.CAbbr
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Address.CAbbr
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.CAbbr
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Address.CAbbr
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Address.CAbbr
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Address.CAbbr
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>A program key's WebDAV destination: folder, user, password, port, SSL and proxy.</summary>
    Public Class UCtlWebDav
        Inherits UCtlAddressFields

        ''' <summary>
        ''' The base class's AddField makes the text boxes and AddCheck makes the check boxes, all
        ''' in declaration order during construction; only the password box passes True as the third
        ''' argument.
        ''' </summary>
        Friend txtFolder As PsaInputText = AddField("Folder", "Folder (URL):")
        Friend txtUser As PsaInputText = AddField("User", "User ID:")
        Friend txtPassword As PsaInputText = AddField("Password", "Password:", True)
        Friend txtPortNo As PsaInputText = AddField("PortNo", "Port number:")
        Friend chkSsl As CheckBox = AddCheck("Ssl", "SSL")
        Friend chkProxy As CheckBox = AddCheck("Proxy", "Proxy")

        ''' <summary>
        ''' Only the four text boxes get a definition here. The SSL and proxy check boxes take their
        ''' state from ObjectToGUI alone.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As DefAbbr.CServerMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
            InitField(txtFolder, objDefine.Folder, PsaInputText.ControlType.Text, objLabelNecessary, objToolTip)
            InitField(txtUser, objDefine.User, PsaInputText.ControlType.Text, objLabelNecessary, objToolTip)
            InitField(txtPassword, objDefine.Password, PsaInputText.ControlType.Text, objLabelNecessary, objToolTip)
            ' The port box is initialised as ControlType.Char rather than Text, yet its value
            ' still moves as plain text in ObjectToGUI and GUIToObject.
            InitField(txtPortNo, objDefine.PortNo, PsaInputText.ControlType.Char, objLabelNecessary, objToolTip)
        End Sub

        ''' <summary>
        ''' Sets every control from the object and replaces what the boxes held; IsSsl and IsProxy
        ''' map straight onto the two check states.
        ''' </summary>
        Public Sub ObjectToGUI(ByVal objWebDavMode As CWebDavMode)
            With objWebDavMode
                txtFolder.Text = .Folder
                txtUser.Text = .User
                txtPassword.Text = .Password
                txtPortNo.Text = .PortNo
                chkSsl.Checked = .IsSsl
                chkProxy.Checked = .IsProxy
            End With
        End Sub

        ''' <summary>
        ''' Copies the six values back untrimmed: the port box's text goes to PortNo as it stands,
        ''' and each flag takes its check state. ByRef lets a caller's variable see the change even
        ''' if CWebDavMode is a structure.
        ''' </summary>
        Public Sub GUIToObject(ByRef objWebDavMode As CWebDavMode)
            With objWebDavMode
                .Folder = txtFolder.Text
                .User = txtUser.Text
                .Password = txtPassword.Text
                .PortNo = txtPortNo.Text
                .IsSsl = chkSsl.Checked
                .IsProxy = chkProxy.Checked
            End With
        End Sub

    End Class
End Namespace
