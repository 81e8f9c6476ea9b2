' Static helpers let a shared admin-setting grid work with the IPv6 address panel through a plain
' Control and a CConst.TypeAdminSetting value. Each public method first casts the Control to
' MfpIpV6AddressSetting through GetControlType. A Select Case then picks one of five sub-controls:
' auto, global address, prefix length, link-local address or gateway address. InitControl sets up
' those sub-controls, wiring each one to the panel's ToolTip1 and, for the four text inputs, to a
' definition item found by GetDefineItem. GetDisplayData, GetDisplayValue, GetControl and
' VisibleTargetPanel then read or show the same sub-controls. GetDefaultData reads the original
' device settings object instead of the panel, and GUIToObject leaves writing back to the panel's
' own method.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device


Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Class IPv6AddressSetting
''' Create at 2018/04/06
''' </summary>
''' <remarks>
''' </remarks>
Public Class CIpV6AddressSetting

#Region "Private"
    ''' <summary>
    ''' CType is a checked cast, so a Control of any other type raises InvalidCastException here. A
    ''' Nothing control passes through and fails later, at the first member access in the caller.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpIpV6AddressSetting
        Return CType(objControl, MfpIpV6AddressSetting)
    End Function
#End Region

#Region "public(Method)"

#Region "変更された設定値を再表示"
    ''' <summary>
    ''' GroupRegisterの変更された設定値を再表示
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Stays empty when enmType is not one of the five IPv6 address types, so callers get an
        ' empty string rather than an error.
        Dim strRet As String = ""
        Dim objSpecifiedControl As MfpIpV6AddressSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' Reads each sub-control with GetValue. GetDisplayValue walks the same five cases
                ' but calls GetText, and that is the only difference between the two helpers.
                strRet = objSpecifiedControl.ctlIpv6Auto.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strRet = objSpecifiedControl.ctlIpv6GlobalAddress.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strRet = objSpecifiedControl.ctlIpv6PrefixLength.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strRet = objSpecifiedControl.ctlIpv6LinkLocalAddress.GetValue()
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strRet = objSpecifiedControl.ctlIpv6GatewayAddress.GetValue()
        End Select

        ' Only drops the local reference; the panel and its sub-controls are not changed.
        objSpecifiedControl = Nothing

        Return strRet
    End Function
#End Region

#Region "変更された表示値を再表示"
    ''' <summary>
    ''' GroupRegisterの変更された表示値を再表示
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Stays empty for any type outside the five IPv6 cases, as in GetDisplayData.
        Dim strRet As String = ""
        Dim objSpecifiedControl As MfpIpV6AddressSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlIpv6Auto
                strRet = objSpecifiedControl.ctlIpv6Auto.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strRet = objSpecifiedControl.ctlIpv6GlobalAddress.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strRet = objSpecifiedControl.ctlIpv6PrefixLength.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strRet = objSpecifiedControl.ctlIpv6LinkLocalAddress.GetText()
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strRet = objSpecifiedControl.ctlIpv6GatewayAddress.GetText()
        End Select

        objSpecifiedControl = Nothing

        Return strRet
    End Function
#End Region

#Region "指定した項目のコントロールを取得"
    ''' <summary>
    ''' 指定した項目のコントロールを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objSpecifiedControl As MfpIpV6AddressSetting = GetControlType(objControl)

        ' Returns the sub-control itself so that callers can act on it directly. The five cases
        ' match those in GetDisplayData, GetDisplayValue and VisibleTargetPanel.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                Return objSpecifiedControl.ctlIpv6Auto
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                Return objSpecifiedControl.ctlIpv6GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                Return objSpecifiedControl.ctlIpv6PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                Return objSpecifiedControl.ctlIpv6LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                Return objSpecifiedControl.ctlIpv6GatewayAddress
        End Select

        'Not found
        objSpecifiedControl = Nothing
        ' Any other enmType, including the types of other panels, gives Nothing, so a caller has
        ' to check the result before using it.
        Return Nothing

    End Function
#End Region

#Region "デフォルト設定時にデフォルトのパラメータをセット"
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strRet As String = ""
        ' Defaults come from the original device settings reached through
        ' NetworkSetting.TcpipGeneral.Ipv6Address, not from what the panel shows. A Nothing
        ' anywhere on that path raises NullReferenceException before the Select Case runs.
        Dim item As CIpv6Address = objOriginalDeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipv6Address

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' The auto flag is turned into text with ToString, while the other four fields are
                ' assigned to the result directly.
                strRet = item.IsAuto.ToString()
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                strRet = item.GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                strRet = item.PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                strRet = item.LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                strRet = item.GatewayAddress
        End Select

        item = Nothing

        Return strRet

    End Function
#End Region

#Region "設定対象のパネルを表示"
    ''' <summary>
    ''' 設定対象のパネルを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objSpecifiedControl As MfpIpV6AddressSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' Only sets Visible to True on the chosen sub-control; nothing in this method
                ' hides the other sub-controls.
                objSpecifiedControl.ctlIpv6Auto.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                objSpecifiedControl.ctlIpv6GlobalAddress.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                objSpecifiedControl.ctlIpv6PrefixLength.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                objSpecifiedControl.ctlIpv6LinkLocalAddress.Visible = True
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                objSpecifiedControl.ctlIpv6GatewayAddress.Visible = True
        End Select

        objSpecifiedControl = Nothing
    End Sub
#End Region

#Region "GridからもとへObjectに戻す"
    ''' <summary>
    ''' GridからもとへObjectに戻す
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' The panel's own GUIToObject copies the values into the setting object, which is passed
        ' on ByRef just as it was received.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#Region "画面初期化"
    ''' <summary>
    ''' 画面初期化関数
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objSpecifiedControl As MfpIpV6AddressSetting = GetControlType(objControl)

        ' The auto sub-control takes on/off message texts from the parameter info instead of a
        ' definition item, and gets no input type or read-only flag, unlike the four text inputs
        ' below.
        objSpecifiedControl.ctlIpv6Auto.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objSpecifiedControl.ctlIpv6GlobalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GlobalAddress), UserComponent.PsaInputText.ControlType.Text, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' Prefix length is the only field set up with the NumberOnlyHalfSizeMaxLength input type;
        ' the three address fields use plain Text.
        objSpecifiedControl.ctlIpv6PrefixLength.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6PrefixLength), UserComponent.PsaInputText.ControlType.NumberOnlyHalfSizeMaxLength, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objSpecifiedControl.ctlIpv6LinkLocalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress), UserComponent.PsaInputText.ControlType.Text, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        objSpecifiedControl.ctlIpv6GatewayAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GatewayAddress), UserComponent.PsaInputText.ControlType.Text, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        objSpecifiedControl = Nothing

    End Sub
#End Region

#End Region

#Region "private(Method)"
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

        ' Definition items come from the shared DefDeviceInfoDetail_TcpipGeneral object, under its
        ' Ipv6Address member.
        Dim objIpV6Address As Define.Objects.DeviceInfoDetail.CTcpipGeneral = DefDeviceInfoDetail_TcpipGeneral
        Select Case enmType

            Case CConst.TypeAdminSetting.ctlIpv6Auto
                ' The auto type is mapped here, but InitControl gives the auto sub-control on/off
                ' messages and never asks this function for it.
                Return objIpV6Address.Ipv6Address.AutoInfo
            Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                Return objIpV6Address.Ipv6Address.GlobalAddress
            Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                Return objIpV6Address.Ipv6Address.PrefixLength
            Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                Return objIpV6Address.Ipv6Address.LinkLocalAddress
            Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                Return objIpV6Address.Ipv6Address.GatewayAddress
        End Select

        objIpV6Address = Nothing

        ' Reached only for types without a case; InitControl asks only for the four mapped
        ' text-input types.
        Return Nothing
    End Function
#End Region

End Class
End Namespace
