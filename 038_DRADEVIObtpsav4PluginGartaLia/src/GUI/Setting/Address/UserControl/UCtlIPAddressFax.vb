' Edits an IP address fax destination through two inputs stacked by the base class, host first and
' port second. InitControl ties both inputs to a server-mode definition: the host gets the
' IPAddress input type and the port gets Char. ObjectToGUI and GUIToObject copy the same two
' values between the inputs and an IP address fax mode. The compilation symbol picks the plugin
' and device-data namespaces the types come from.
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
    ''' <summary>A program key's IP address fax destination: host and port.</summary>
    Public Class UCtlIPAddressFax
        Inherits UCtlAddressFields

        ''' <summary>
        ''' First row, with the input at top 8. The port follows at 36.
        ''' </summary>
        Friend txtHost As PsaInputText = AddField("Host", "Host address:")
        Friend txtPortNo As PsaInputText = AddField("PortNo", "Port number:")

        ''' <summary>
        ''' The definition is a server mode while the data is an IP address fax mode. Only the
        ''' definition's Host and PortNo are read.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As DefAbbr.CServerMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
            InitField(txtHost, objDefine.Host, PsaInputText.ControlType.IPAddress, objLabelNecessary, objToolTip)
            InitField(txtPortNo, objDefine.PortNo, PsaInputText.ControlType.Char, objLabelNecessary, objToolTip)
        End Sub

        ''' <summary>
        ''' Overwrites both inputs from the mode, so no earlier value stays on the page.
        ''' </summary>
        Public Sub ObjectToGUI(ByVal objIPAddressFaxMode As CIPAddressFaxMode)
            txtHost.Text = objIPAddressFaxMode.Host
            txtPortNo.Text = objIPAddressFaxMode.PortNo
        End Sub

        ''' <summary>
        ''' Changes the mode in place; only Host and PortNo are set here.
        ''' </summary>
        Public Sub GUIToObject(ByRef objIPAddressFaxMode As CIPAddressFaxMode)
            objIPAddressFaxMode.Host = txtHost.Text
            objIPAddressFaxMode.PortNo = txtPortNo.Text
        End Sub

    End Class
End Namespace
