' Adapts the proxy-settings panel to the item-keyed interface used by the admin settings screen.
' Each shared method first casts the supplied control to MfpProxySetting, then picks the SSL,
' address, port or directory sub-control by the TypeAdminSetting value. GetDisplayData and
' GetDisplayValue read a sub-control's value or its text, GetControl returns the sub-control, and
' VisibleTargetPanel makes it visible. GetDefaultData reads the matching field from one entry of
' the device's proxy list. InitControl gives each sub-control its definition item, input type,
' tooltip and messages, and GUIToObject copies the panel back into a device settings object. Item
' types outside these four fields produce an empty string, Nothing or no change.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.Common.Enumeration
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.Proxy

    Public Class CProxySetting
#Region " Method "
        ''' <summary>
        ''' CType throws InvalidCastException when the control is not an MfpProxySetting and returns
        ''' Nothing for a Nothing argument, so every caller below then fails on its first member
        ''' access; pass the panel itself, not one of its child controls.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.Network.Proxy.MfpProxySetting
            Return CType(objControl, AdminSetting.Network.Proxy.MfpProxySetting)
        End Function
        ''' <summary>
        ''' Display Dataを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Starts as an empty string, so an item type outside the four proxy cases returns an
            ' empty string rather than Nothing.
            Dim strDisplayData As String = ""
            Dim objRunMfpSetting As AdminSetting.Network.Proxy.MfpProxySetting = GetControlType(objControl)

            ' This method reads GetValue, while GetDisplayValue reads GetText from the same four
            ' sub-controls; keep the two Select blocks matched when an item is added.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    strDisplayData = objRunMfpSetting.ctlEnableSsl.GetValue

                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    strDisplayData = objRunMfpSetting.ctlPortNo.GetValue

                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    strDisplayData = objRunMfpSetting.ctlAddress.GetValue

                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    strDisplayData = objRunMfpSetting.ctlDirectory.GetValue
            End Select
            ' Clearing the local only drops this method's reference; the panel and its
            ' sub-controls are left as they are.
            objRunMfpSetting = Nothing
            Return strDisplayData
        End Function
        ''' <summary>
        ''' Display Valueを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Value</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objRunMfpSetting As AdminSetting.Network.Proxy.MfpProxySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    strDisplayValue = objRunMfpSetting.ctlEnableSsl.GetText

                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    strDisplayValue = objRunMfpSetting.ctlPortNo.GetText

                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    strDisplayValue = objRunMfpSetting.ctlAddress.GetText

                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    strDisplayValue = objRunMfpSetting.ctlDirectory.GetText
            End Select
            objRunMfpSetting = Nothing
            Return strDisplayValue
        End Function
        ''' <summary>
        ''' Controlを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Control</returns>
        ''' <remarks></remarks>
        Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objRunMfpSetting As AdminSetting.Network.Proxy.MfpProxySetting = GetControlType(objControl)

            ' Unlike the two display methods, this returns the sub-control object itself, so
            ' callers can work with it directly; an unknown item type yields Nothing, which
            ' callers have to check before use.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    Return objRunMfpSetting.ctlEnableSsl
                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    Return objRunMfpSetting.ctlAddress
                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    Return objRunMfpSetting.ctlPortNo
                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    Return objRunMfpSetting.ctlDirectory
                Case Else
                    objRunMfpSetting = Nothing
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Default Dataを取得する
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">読込んだ端末より取得し、格納されている管理情報オブジェクト</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="intIndex">対象Index</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control, ByVal intIndex As Integer) As String
            Dim strDefaultData As String = ""
            ' Defaults come from the entry at intIndex in the DPWS extension proxy list of the
            ' settings read from the device, and objControl is not used. intIndex has to be a
            ' valid position in that list, and all four items read fields of that one entry; for
            ' example, index 0 with ctlDpwsExtensionPortNo returns the first entry's PortNo.
            Dim objDeviceProxySetting As DataObjectV67.Device.AdminSetting.Network.Parameter.CProxySetting = objOriginalDeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(intIndex)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    strDefaultData = objDeviceProxySetting.IsSsl.ToString
                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    strDefaultData = objDeviceProxySetting.Address
                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    strDefaultData = objDeviceProxySetting.PortNo
                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    strDefaultData = objDeviceProxySetting.Directory
            End Select
            objDeviceProxySetting = Nothing
            Return strDefaultData
        End Function
        ''' <summary>
        ''' Control Visible
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objRunMfpSetting As AdminSetting.Network.Proxy.MfpProxySetting = GetControlType(objControl)

            ' Only ever sets Visible to True; no branch hides a sub-control, and an unmatched item
            ' type leaves every sub-control as it was.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    objRunMfpSetting.ctlEnableSsl.Visible = True
                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    objRunMfpSetting.ctlAddress.Visible = True
                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    objRunMfpSetting.ctlPortNo.Visible = True
                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    objRunMfpSetting.ctlDirectory.Visible = True
            End Select
            objRunMfpSetting = Nothing
        End Sub
        ''' <summary>
        ''' 画面情報をオブジェクトに転送するメソッド
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objDeviceAdminSetting">管理情報セットオブジェクト</param>
        ''' <remarks></remarks>
        Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' Hands the copy to the panel's own GUIToObject; objDeviceAdminSetting is ByRef here,
            ' so if that method's parameter is ByRef too, a reassignment there reaches the
            ' caller's variable.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        ''' <summary>
        ''' Controlを初期化する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objParameterInfo">管理情報パラメータ</param>
        ''' <remarks></remarks>
        Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            ' The SSL toggle is set up from the managed on/off messages and gets no definition
            ' item. Address, port and directory each receive their definition from GetDefineItem,
            ' an input-type constant, the panel's shared ToolTip1, and flags that keep them
            ' editable and shown on the spread.
            Dim objMfpNetworkProxySetting As AdminSetting.Network.Proxy.MfpProxySetting = GetControlType(objControl)

            'SSL
            objMfpNetworkProxySetting.ctlEnableSsl.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpNetworkProxySetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'アドレス
            objMfpNetworkProxySetting.ctlAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDpwsExtensionAddress),
                                                             UserComponent.PsaInputText.ControlType.HostNameOrIpV4Address,
                                                             objMfpNetworkProxySetting.ToolTip1,
                                                             objParameterInfo,
                                                             CConst.IsReadOnly.No,
                                                             CConst.DoDispValueOnSpread.Yes)

            'ポート番号
            objMfpNetworkProxySetting.ctlPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDpwsExtensionPortNo),
                                                            UserComponent.PsaInputText.ControlType.PortNo,
                                                            objMfpNetworkProxySetting.ToolTip1,
                                                            objParameterInfo,
                                                            CConst.IsReadOnly.No,
                                                            CConst.DoDispValueOnSpread.Yes)


            'ディレクトリ
            objMfpNetworkProxySetting.ctlDirectory.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDpwsExtensionDirectory),
                                                     UserComponent.PsaInputText.ControlType.HostNameOrIpV4Address,
                                                     objMfpNetworkProxySetting.ToolTip1,
                                                     objParameterInfo,
                                                     CConst.IsReadOnly.No,
                                                     CConst.DoDispValueOnSpread.Yes)
            objMfpNetworkProxySetting = Nothing
        End Sub
        ''' <summary>
        ''' Looks up a field's definition item in the plugin's DPWS extension proxy definition.
        ''' ctlDpwsExtensionUseSsl maps to SslOn even though InitControl does not request it, and
        ''' any other item type returns Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
            Dim objProxySetting As IT5Ph33Plugin.Define.Objects.DeviceInfoDetail.Parameter.ProxySetting.CProxySetting = IT5Ph33Plugin.Define.Validater.DefDeviceInfoDetail_WebService.DpwsExtensionSetting.ProxySettingList.ProxySetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionAddress
                    Return objProxySetting.Address

                Case CConst.TypeAdminSetting.ctlDpwsExtensionDirectory
                    Return objProxySetting.Directory

                Case CConst.TypeAdminSetting.ctlDpwsExtensionUseSsl
                    Return objProxySetting.SslOn

                Case CConst.TypeAdminSetting.ctlDpwsExtensionPortNo
                    Return objProxySetting.PortNo

                Case Else
                    objProxySetting = Nothing
                    Return Nothing

            End Select
        End Function
#End Region
    End Class
End Namespace
