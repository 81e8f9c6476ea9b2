' Routes each IPsec item of the administrator settings screen, picked by a CConst.TypeAdminSetting
' value, to the matching child of an MfpIpSecSetting user control or to the matching field of the
' device's network settings. The seven items are the enable switch, IKE effective time,
' Diffie-Hellman group, SA scrap time, and the IKE, SA and PFS composite controls. InitControl
' prepares the children with definitions from GetDefineItem. VisibleTargetPanel shows one child,
' GetDisplayData and GetDisplayValue read its value or shown text, and GetControl returns the
' child itself. GetDefaultData reads the same item from the original device settings, and
' GUIToObject writes the screen back. Every public method except GetDefaultData casts the given
' control through GetControlType unconditionally.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
    ''' <summary>
    ''' iPSec設定
    ''' </summary>
    Public Class CIpSecSetting

#Region "メソッド"

#Region "IP設定"

#Region "共通メソッド"

        ''' <summary>
        ''' ControlTypeに変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As MfpIpSecSetting

            ' CType on a reference type throws InvalidCastException when objControl is some other
            ' kind of control. A Nothing argument comes back as Nothing and only fails later, with
            ' NullReferenceException, when a caller touches a child.
            Return CType(objControl, MfpIpSecSetting)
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
            ' Each branch reads the child's GetValue, the value form, whereas GetDisplayValue
            ' reads GetText from the same children. For example, asking for ctlIpsecScrapTime
            ' returns ctlIpsecScrapTime.GetValue, and any enum value outside the seven IPsec items
            ' falls through the Select and returns the empty string.
            Dim ctlCtrl As MfpIpSecSetting = GetControlType(objControl)
            '各種処理
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strReturn = ctlCtrl.ctlIpsecEnable.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strReturn = ctlCtrl.ctlIpsecEffectiveTime.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strReturn = ctlCtrl.ctlIpsecDiffieHellmanGroup.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strReturn = ctlCtrl.ctlIpsecScrapTime.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecIke
                    strReturn = ctlCtrl.ctlIpsecIke.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strReturn = ctlCtrl.ctlIpsecSa.GetValue

                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strReturn = ctlCtrl.ctlIpsecPfs.GetValue

            End Select
            ' Clearing the local reference does not affect the control or the string already read
            ' from it.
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
            ' Mirrors GetDisplayData item for item but returns GetText, the text as shown on
            ' screen. Unmatched enum values again yield the empty string.
            Dim ctlCtrl As MfpIpSecSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strReturn = ctlCtrl.ctlIpsecEnable.GetText

                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strReturn = ctlCtrl.ctlIpsecEffectiveTime.GetText

                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strReturn = ctlCtrl.ctlIpsecDiffieHellmanGroup.GetText

                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strReturn = ctlCtrl.ctlIpsecScrapTime.GetText

                Case CConst.TypeAdminSetting.ctlIpsecIke
                    strReturn = ctlCtrl.ctlIpsecIke.GetText

                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strReturn = ctlCtrl.ctlIpsecSa.GetText

                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strReturn = ctlCtrl.ctlIpsecPfs.GetText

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

            ' Returns the live child control rather than a value read from it. Enum values that
            ' are not one of the seven IPsec items return Nothing, so the result must be checked
            ' before use.
            Dim ctlCtrl As MfpIpSecSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    Return ctlCtrl.ctlIpsecEnable

                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    Return ctlCtrl.ctlIpsecEffectiveTime

                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    Return ctlCtrl.ctlIpsecDiffieHellmanGroup

                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    Return ctlCtrl.ctlIpsecScrapTime

                Case CConst.TypeAdminSetting.ctlIpsecIke
                    Return ctlCtrl.ctlIpsecIke

                Case CConst.TypeAdminSetting.ctlIpsecSa
                    Return ctlCtrl.ctlIpsecSa

                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    Return ctlCtrl.ctlIpsecPfs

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
            ' Reads from the original device settings rather than from the screen. NetworkSetting
            ' is fetched before the Select, so a Nothing objOriginalDeviceAdminSetting throws for
            ' every enmType. Under Option Strict On, the time and group properties assigned
            ' directly below must already be strings, while IsEnable is turned into text with
            ' ToString.
            Dim objNetworkSetting As Device.AdminSetting.CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strReturn = objNetworkSetting.TcpipGeneral.Ipsec.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strReturn = objNetworkSetting.TcpipGeneral.Ipsec.Ike.EffectiveTime
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strReturn = objNetworkSetting.TcpipGeneral.Ipsec.Ike.DiffieHellmanGroup
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strReturn = objNetworkSetting.TcpipGeneral.Ipsec.IpsecSa.ScrapTime
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    ' The IKE, SA and PFS values are not single fields: the composite control
                    ' builds the string itself from the whole TcpipGeneral object through
                    ' CreateValueList. objControl is therefore cast and used only in these three
                    ' branches, and for the other four items it may be any control, or Nothing.
                    strReturn = GetControlType(objControl).ctlIpsecIke.CreateValueList(objNetworkSetting.TcpipGeneral)
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strReturn = GetControlType(objControl).ctlIpsecSa.CreateValueList(objNetworkSetting.TcpipGeneral)
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strReturn = GetControlType(objControl).ctlIpsecPfs.CreateValueList(objNetworkSetting.TcpipGeneral)
            End Select

            objNetworkSetting = Nothing

            Return strReturn
        End Function

        ''' <summary>
        ''' 初期表示
        ''' </summary>
        ''' <param name="objControl">各設定画面のコントロール領域</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            Dim ctlCtrl As MfpIpSecSetting = GetControlType(objControl)

            ' Every child shares ctlCtrl.ToolTip1 and objParameterInfo. The enable switch is
            ' labelled with OnMessage and OffMessage, and the two time fields are NUM3DIGITS
            ' inputs that are not read-only. The Diffie-Hellman group is filled from
            ' CAdmin.GetIpsecDiffieHellmanGroupItemList, and the IKE, SA and PFS controls receive
            ' no definition item. Only the enable switch and the two time fields pass
            ' DoDispValueOnSpread.Yes.
            ctlCtrl.ctlIpsecEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'Ipsec有効時間 
            ctlCtrl.ctlIpsecEffectiveTime.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpsecEffectiveTime), _
                                                      PsaInputText.ControlType.NUM3DIGITS, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'IPsec Diffie-Hellman 
            ctlCtrl.ctlIpsecDiffieHellmanGroup.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup), _
                                                           CAdmin.GetIpsecDiffieHellmanGroupItemList, ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)

            'Ipsecスクランブル時間 
            ctlCtrl.ctlIpsecScrapTime.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIpsecScrapTime), _
                                                  PsaInputText.ControlType.NUM3DIGITS, ctlCtrl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'IKE
            ctlCtrl.ctlIpsecIke.InitControl(ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)

            'IPSec SA
            ctlCtrl.ctlIpsecSa.InitControl(ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)

            'PFS
            ctlCtrl.ctlIpsecPfs.InitControl(ctlCtrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)

            ctlCtrl = Nothing

        End Sub

        ''' <summary>
        ''' パラメータ定義名称を返す
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Objects.Defines.Parameter.CDefineItem

            ' Definitions come from the IPsec branch of
            ' Validater.DefDeviceInfoDetail_TcpipGeneral. Only the enable flag, IKE effective
            ' time, Diffie-Hellman group and SA scrap time have an entry. Every other item,
            ' including IKE, SA and PFS, returns Nothing, and InitControl does not ask for those
            ' three.
            Dim objDefTcpipGeneral As Objects.DeviceInfoDetail.Parameter.TcpipGeneral.CIpsec = _
                Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec

            'コントロールタイプごとに内容を決定
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    Return objDefTcpipGeneral.Enable

                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    Return objDefTcpipGeneral.Ike.EffectiveTime

                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    Return objDefTcpipGeneral.Ike.DiffieHellmanGroup

                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    Return objDefTcpipGeneral.IpsecSa.ScrapTime

                Case Else
                    objDefTcpipGeneral = Nothing

                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' 対象のパネル群を表示する
        ''' </summary>
        ''' <param name="objControl">各設定画面のコントロール領域</param>
        ''' <param name="enmType">タイプ</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Only ever sets Visible to True. No branch hides a child, so a child shown by an
            ' earlier call stays visible, and an enum value outside the seven items changes
            ' nothing.
            Dim ctlCtrl As MfpIpSecSetting = GetControlType(objControl)

            'コントロールタイプごとに表示するようにする
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    ctlCtrl.ctlIpsecEnable.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    ctlCtrl.ctlIpsecEffectiveTime.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    ctlCtrl.ctlIpsecDiffieHellmanGroup.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    ctlCtrl.ctlIpsecScrapTime.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecIke
                    ctlCtrl.ctlIpsecIke.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecSa
                    ctlCtrl.ctlIpsecSa.Visible = True

                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    ctlCtrl.ctlIpsecPfs.Visible = True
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

            ' No enmType is taken here. Which settings reach objDeviceAdminSetting is decided
            ' entirely by MfpIpSecSetting.GUIToObject, which receives the argument unchanged.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

#End Region

#End Region

#End Region

    End Class

End Namespace
