' Routes each IPv6 address item of the administrator settings screen, picked by a
' CConst.TypeAdminSetting value, to the matching child of an MfpIpV6AddressSetting user control or
' to the matching field of TcpipGeneral.Ipv6Address in the device settings. The five items are the
' automatic-setting switch, global address, prefix length, link-local address and gateway address.
' InitControl configures the children with definitions from GetDefineItem, and VisibleTargetPanel
' shows one of them. GetDisplayData and GetDisplayValue read a child's value or text, GetControl
' returns the child, GetDefaultData reads the original device value, and GUIToObject writes the
' screen back. Every public method except GetDefaultData casts the given control through
' GetControlType.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent.PsaInputText

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' IPV6アドレス設定
    ''' </summary>
    Public Class CIpV6AddressSetting

#Region "メソッド"

#Region "IPV6アドレス設定"

#Region "共通メソッド"

        ''' <summary>
        ''' ControlTypeに変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpIpV6AddressSetting

            ' Throws InvalidCastException for any other control type. Nothing passes the cast and
            ' fails only when a child is accessed.
            Return CType(objControl, MfpIpV6AddressSetting)
        End Function

        ''' <summary>
        ''' 機器状態情報.各種クエリー値を取得する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            '変数宣言
            Dim strReturn As String = ""
            ' Uses GetValue, the value form of each child, where GetDisplayValue uses GetText. For
            ' instance, ctlIpv6PrefixLength yields ctlIpv6PrefixLength.GetValue, and enum values
            ' outside the five IPv6 items return the empty string.
            Dim ctlCtrl As MfpIpV6AddressSetting = GetControlType(objControl)
            '各種処理
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strReturn = ctlCtrl.ctlIpv6Auto.GetValue

                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strReturn = ctlCtrl.ctlIpv6GlobalAddress.GetValue

                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strReturn = ctlCtrl.ctlIpv6PrefixLength.GetValue

                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strReturn = ctlCtrl.ctlIpv6LinkLocalAddress.GetValue

                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strReturn = ctlCtrl.ctlIpv6GatewayAddress.GetValue

            End Select
            ' Clearing the local reference has no effect on the returned string or on the control.
            ctlCtrl = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' 機器状態情報.各種画面表示値を取得する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strReturn As String = ""
            ' Handles the same five cases as GetDisplayData but returns GetText, the text
            ' currently displayed. An unmatched enum value gives the empty string.
            Dim ctlCtrl As MfpIpV6AddressSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strReturn = ctlCtrl.ctlIpv6Auto.GetText

                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strReturn = ctlCtrl.ctlIpv6GlobalAddress.GetText

                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strReturn = ctlCtrl.ctlIpv6PrefixLength.GetText

                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strReturn = ctlCtrl.ctlIpv6LinkLocalAddress.GetText

                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strReturn = ctlCtrl.ctlIpv6GatewayAddress.GetText

            End Select
            ctlCtrl = Nothing
            Return strReturn
        End Function

        ''' <summary>
        ''' コントロール取得
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control

            ' Returns the live child control for one of the five items, or Nothing for any other
            ' enum value, so the result must be checked before use.
            Dim ctlCtrl As MfpIpV6AddressSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    Return ctlCtrl.ctlIpv6Auto

                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    Return ctlCtrl.ctlIpv6GlobalAddress

                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    Return ctlCtrl.ctlIpv6PrefixLength

                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    Return ctlCtrl.ctlIpv6LinkLocalAddress

                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    Return ctlCtrl.ctlIpv6GatewayAddress

                Case Else
                    ctlCtrl = Nothing

                    Return Nothing

            End Select
        End Function
        ''' <summary>
        ''' オリジナル値
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String

            Dim strReturn As String = ""
            ' Unlike the IPsec counterpart, objControl is never used here: every value comes from
            ' the original device settings. Ipv6Address is fetched before the Select, so a Nothing
            ' anywhere along NetworkSetting.TcpipGeneral throws NullReferenceException even for an
            ' unmatched enmType. IsAuto is turned into text with ToString. The address and prefix
            ' properties are assigned directly, so under Option Strict On they must already be
            ' strings.
            Dim objIpv6Address As Device.AdminSetting.Network.Parameter.CIpv6Address _
                                    = objOriginalDeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipv6Address

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strReturn = objIpv6Address.IsAuto.ToString
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strReturn = objIpv6Address.GlobalAddress
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strReturn = objIpv6Address.PrefixLength
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strReturn = objIpv6Address.LinkLocalAddress
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strReturn = objIpv6Address.GatewayAddress
            End Select

            objIpv6Address = Nothing

            Return strReturn
        End Function
        ''' <summary>
        ''' 対象のパネル群を表示する
        ''' </summary>
        ''' <param name="objControl">各設定画面のコントロール領域</param>
        ''' <param name="enmType">タイプ</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Only sets Visible to True, never False, so children shown by earlier calls stay
            ' visible. Unmatched enum values change nothing.
            Dim ctlCtrl As MfpIpV6AddressSetting = GetControlType(objControl)

            'コントロールタイプごとに表示するようにする
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    ctlCtrl.ctlIpv6Auto.Visible = True

                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    ctlCtrl.ctlIpv6GlobalAddress.Visible = True

                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    ctlCtrl.ctlIpv6PrefixLength.Visible = True

                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    ctlCtrl.ctlIpv6LinkLocalAddress.Visible = True

                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    ctlCtrl.ctlIpv6GatewayAddress.Visible = True

            End Select

            ctlCtrl = Nothing

        End Sub

        ''' <summary>
        ''' デバイス状態に格納
        ''' </summary>
        ''' <param name="objControl">各設定画面のコントロール領域</param>
        ''' <param name="objDeviceAdminSetting">各設定情報を保持したインスタンス</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, ByRef objDeviceAdminSetting As Device.CDeviceAdminSetting)

            ' Writing back is delegated whole to MfpIpV6AddressSetting.GUIToObject. No enmType is
            ' involved, so what reaches objDeviceAdminSetting is decided by that control.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' 初期表示
        ''' </summary>
        ''' <param name="objControl">各設定画面のコントロール領域</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            Dim ctlCtrl As MfpIpV6AddressSetting = GetControlType(objControl)

            ' The automatic switch is labelled with OnMessage and OffMessage. The global,
            ' link-local and gateway addresses are FREE text inputs and the prefix length is a
            ' NUM3DIGITS input, none of them read-only. All five children pass
            ' DoDispValueOnSpread.Yes and share ctlCtrl.ToolTip1.
            ctlCtrl.ctlIpv6Auto.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'IPV6グローバルアドレス
            ctlCtrl.ctlIpv6GlobalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GlobalAddress), _
                                                      PsaInputText.ControlType.FREE, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'Prefix長
            ctlCtrl.ctlIpv6PrefixLength.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6PrefixLength), _
                                                              PsaInputText.ControlType.NUM3DIGITS, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'linkローカルアドレス
            ctlCtrl.ctlIpv6LinkLocalAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress), _
                                                 PsaInputText.ControlType.FREE, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


            'ゲートウェイアドレス
            ctlCtrl.ctlIpv6GatewayAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GatewayAddress), _
                                 PsaInputText.ControlType.FREE, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ctlCtrl = Nothing

        End Sub

        ''' <summary>
        ''' パラメータ定義名称を返す
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Objects.Defines.Parameter.CDefineItem

            ' Takes definitions from the whole TcpipGeneral definition and descends into
            ' Ipv6Address for each item. All five IPv6 items have an entry, the automatic switch
            ' through AutoInfo. Any other enmType returns Nothing, and InitControl passes that
            ' result straight to the child, so a new item needs a case here before InitControl
            ' requests its definition.
            Dim objDefTcpipGeneral As Objects.DeviceInfoDetail.CTcpipGeneral = _
                Validater.DefDeviceInfoDetail_TcpipGeneral

            'コントロールタイプごとに内容を決定
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    Return objDefTcpipGeneral.Ipv6Address.AutoInfo

                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    Return objDefTcpipGeneral.Ipv6Address.GlobalAddress

                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    Return objDefTcpipGeneral.Ipv6Address.PrefixLength

                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    Return objDefTcpipGeneral.Ipv6Address.LinkLocalAddress

                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    Return objDefTcpipGeneral.Ipv6Address.GatewayAddress
                Case Else
                    objDefTcpipGeneral = Nothing

                    Return Nothing
            End Select
        End Function

#End Region

#End Region

#End Region

    End Class

End Namespace
