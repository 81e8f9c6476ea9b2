' Routes each IPv6 address item on an admin-setting panel to its child control on
' MfpIpV6AddressSetting, and supplies defaults straight from the device's stored IPv6 settings.
' The public methods cast the passed panel and switch on CConst.TypeAdminSetting across five
' items: the auto flag and the global, prefix-length, link-local and gateway entries. They read a
' child's value or text, return it, show it or initialize it. InitControl takes each text field's
' definition from GetDefineItem, which reads the Validater's TCP/IP definitions. GUIToObject is
' passed on to the panel. No state is kept between calls.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Stateless helper; every Shared member acts on the panel control supplied by the caller.
''' </summary>
Public Class CIpV6AddressSetting

    ''' <summary>
    ''' Get UserControl
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <returns>Instance of userControl</returns>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpIpV6AddressSetting
        ' Throws InvalidCastException if the control is not an MfpIpV6AddressSetting; Nothing
        ' casts to Nothing and fails at the first member access instead.
        Return CType(objControl, MfpIpV6AddressSetting)
    End Function

    ''' <summary>
    ''' Get data to display
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Empty string is the result for any item type outside the five IPv6 entries.
        Dim strData As String = ""
        Dim objCtlType As MfpIpV6AddressSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                strData = objCtlType.ctlIpv6Auto.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strData = objCtlType.ctlIpv6GlobalAddress.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strData = objCtlType.ctlIpv6PrefixLength.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strData = objCtlType.ctlIpv6LinkLocalAddress.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strData = objCtlType.ctlIpv6GatewayAddress.GetValue()
        End Select
        objCtlType = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Get display value
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Uses GetText on the chosen child, while GetDisplayData uses GetValue on the same child.
        Dim strData As String = ""
        Dim objCtlType As MfpIpV6AddressSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                strData = objCtlType.ctlIpv6Auto.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strData = objCtlType.ctlIpv6GlobalAddress.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strData = objCtlType.ctlIpv6PrefixLength.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strData = objCtlType.ctlIpv6LinkLocalAddress.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strData = objCtlType.ctlIpv6GatewayAddress.GetText()
        End Select
        objCtlType = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Get UserControl
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    ''' <returns>Instance of UserControl</returns>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objReturn As Control
        Dim objCtlType As MfpIpV6AddressSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                objReturn = objCtlType.ctlIpv6Auto
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                objReturn = objCtlType.ctlIpv6GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                objReturn = objCtlType.ctlIpv6PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                objReturn = objCtlType.ctlIpv6LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                objReturn = objCtlType.ctlIpv6GatewayAddress
            ' Types that are not IPv6 items return Nothing instead of throwing, so the caller must
            ' test the result.
            Case Else
                objCtlType = Nothing
                objReturn = Nothing
        End Select
        Return objReturn
    End Function

    ''' <summary>
    ''' Get default data in case undefined
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">Original DeviceAdminSetting information</param>
    ''' <param name="enmType">Type of parameter</param>
    ''' <param name="objControl">Reference Control</param>
    ''' <returns>Value list of parameter received</returns>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        ' Stays "" for unlisted types; objControl is never read in this method.
        Dim strData As String = ""
        ' Follows NetworkSetting, TcpipGeneral and Ipv6Address before the Select, so a Nothing
        ' anywhere on that path throws for every item type.
        Dim objIpv6Address As CIpv6Address = objOriginalDeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipv6Address
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' The auto flag is the only value converted with ToString; the four address items
                ' are assigned directly, so under Option Strict they are already strings.
                strData = objIpv6Address.IsAuto.ToString()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strData = objIpv6Address.GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strData = objIpv6Address.PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strData = objIpv6Address.LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strData = objIpv6Address.GatewayAddress
        End Select
        objIpv6Address = Nothing
        Return strData
    End Function

    ''' <summary>
    ''' Visible target panel
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="enmType">Type of item</param>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objCtlType As MfpIpV6AddressSetting = GetControlType(objControl)
        ' Only sets the matching child visible; other children keep their current visibility.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                objCtlType.ctlIpv6Auto.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                objCtlType.ctlIpv6GlobalAddress.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                objCtlType.ctlIpv6PrefixLength.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                objCtlType.ctlIpv6LinkLocalAddress.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                objCtlType.ctlIpv6GatewayAddress.Visible = True
        End Select
        objCtlType = Nothing
    End Sub

    ''' <summary>
    ''' Set GUI information to object
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="objDeviceAdminSetting">Device admin setting information</param>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objCtlType As MfpIpV6AddressSetting = GetControlType(objControl)
        ' The copy from the panel into the settings object is done entirely by
        ' MfpIpV6AddressSetting.GUIToObject.
        objCtlType.GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Initialize user control
    ''' </summary>
    ''' <param name="objControl">Control of panel is visible</param>
    ''' <param name="objParameterInfo">Parameter information</param>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objWork As MfpIpV6AddressSetting = GetControlType(objControl)
        ' The auto child is a two-state control set up with the on and off messages from the
        ' parameter info rather than with a definition item.
        objWork.ctlIpv6Auto.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objWork.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The global address uses the IPAddress input type with its definition from GetDefineItem;
        ' it is editable and shown on the spread.
        objWork.ctlIpv6GlobalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GlobalAddress), PsaInputText.ControlType.IPAddress, objWork.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' Prefix length uses the MaximumLength input type rather than IPAddress, with the
        ' prefix-length definition from GetDefineItem.
        objWork.ctlIpv6PrefixLength.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6PrefixLength), PsaInputText.ControlType.MaximumLength, objWork.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' The link-local and gateway fields below follow the same pattern as the global address:
        ' IPAddress input, editable, shown on the spread.
        objWork.ctlIpv6LinkLocalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress), PsaInputText.ControlType.IPAddress, objWork.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objWork.ctlIpv6GatewayAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GatewayAddress), PsaInputText.ControlType.IPAddress, objWork.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' All five children share ToolTip1 from the panel; dropping objWork leaves that setup in
        ' place.
        objWork = Nothing
    End Sub

    ''' <summary>
    ''' Get object define
    ''' </summary>
    ''' <param name="enmType">Type of item</param>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Dim objReturn As CDefineItem
        ' Fetches the whole TCP/IP general definition from Validater, and each branch picks its
        ' entry from the Ipv6Address group.
        Dim objDef As CTcpipGeneral = Validater.DefDeviceInfoDetail_TcpipGeneral
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' The auto item's definition comes from AutoInfo; the other four entries carry the
                ' same name as their item.
                objReturn = objDef.Ipv6Address.AutoInfo
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                objReturn = objDef.Ipv6Address.GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                objReturn = objDef.Ipv6Address.PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                objReturn = objDef.Ipv6Address.LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                objReturn = objDef.Ipv6Address.GatewayAddress
            ' Any type other than the five IPv6 items returns Nothing, so InitControl would then
            ' pass Nothing as that child's definition.
            Case Else
                objDef = Nothing
                objReturn = Nothing
        End Select
        Return objReturn
    End Function

End Class
End Namespace
