' Two helper classes map an admin-setting item type to the matching child control of a composite
' settings control: one for IPsec settings and one for IPv6 address settings. Each public method
' first casts the passed Control to its composite type. It then branches on the
' CConst.TypeAdminSetting value to read the child's value or text, return the child, make it
' visible, or read the item's starting value from a CDeviceAdminSetting. InitControl sets up each
' child with a definition item from Validater.DefDeviceInfoDetail_TcpipGeneral and with the
' composite's shared ToolTip1. GUIToObject passes the whole write-back to the composite's own
' method. Types a class does not handle give an empty string, Nothing or no action.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
    ''' <summary>
    ''' Every member is Shared and the class has no fields, so each call works only on its
    ''' arguments. It handles seven IPsec item types: enable, effective time, Diffie-Hellman group,
    ''' scrap time, IKE, SA and PFS. Any other type gives "" from the two getters, Nothing from
    ''' GetControl and no change from VisibleTargetPanel.
    ''' </summary>
    Public Class CIpSecSetting
        ''' <summary>
        ''' 対象のコントロールをIPsec設定コントロールとして返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <returns>IPsec設定コントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpIpSecSetting
            ' CType throws InvalidCastException when the control is not an MfpIpSecSetting. It
            ' passes Nothing through unchanged, so a Nothing argument fails later with a
            ' NullReferenceException at the caller's first member access.
            Return CType(objControl, MfpIpSecSetting)
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールに表示されている値を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>コントロールに表示されている値</returns>
        Public Shared Function GetDisplayData( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As String
            ' Starts as "" so that a type matching no case returns an empty string rather than
            ' Nothing.
            Dim strValue As String = ""
            Dim ctlType As MfpIpSecSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                ' Each branch reads the child through GetValue, while GetDisplayValue has the same
                ' branches but calls GetText, so the two methods differ only in that accessor.
                ' Example: ctlIpsecScrapTime returns ctlIpsecScrapTime.GetValue(), while an IPv6
                ' type such as ctlIpv6Auto matches nothing and returns "".
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strValue = ctlType.ctlIpsecEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strValue = ctlType.ctlIpsecEffectiveTime.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strValue = ctlType.ctlIpsecDiffieHellmanGroup.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strValue = ctlType.ctlIpsecScrapTime.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    strValue = ctlType.ctlIpsecIke.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strValue = ctlType.ctlIpsecSa.GetValue()
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strValue = ctlType.ctlIpsecPfs.GetValue()
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールに表示されている値を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>コントロールに表示されている値</returns>
        Public Shared Function GetDisplayValue( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As String
            Dim strValue As String = ""
            Dim ctlType As MfpIpSecSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                ' Same seven cases as GetDisplayData but with GetText; when an item is added, the
                ' case lists of both methods have to be kept in step.
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strValue = ctlType.ctlIpsecEnable.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strValue = ctlType.ctlIpsecEffectiveTime.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strValue = ctlType.ctlIpsecDiffieHellmanGroup.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strValue = ctlType.ctlIpsecScrapTime.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    strValue = ctlType.ctlIpsecIke.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strValue = ctlType.ctlIpsecSa.GetText()
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strValue = ctlType.ctlIpsecPfs.GetText()
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールの参照を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>関連付いているコントロールの参照</returns>
        Public Shared Function GetControl( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As System.Windows.Forms.Control
            ' Matched branches return the child control held by the composite, so changes made
            ' through the result act on the displayed control itself. The local is cleared only on
            ' the paths that return Nothing.
            Dim ctlType As MfpIpSecSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    Return ctlType.ctlIpsecEnable
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    Return ctlType.ctlIpsecEffectiveTime
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    Return ctlType.ctlIpsecDiffieHellmanGroup
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    Return ctlType.ctlIpsecScrapTime
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    Return ctlType.ctlIpsecIke
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    Return ctlType.ctlIpsecSa
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    Return ctlType.ctlIpsecPfs
                ' These sub-item types are listed explicitly, but they get the same result as Case
                ' Else, Nothing. Callers must therefore expect Nothing for them just as for any
                ' unhandled type.
                Case CConst.TypeAdminSetting.ctlIpsecIke1, _
                     CConst.TypeAdminSetting.ctlIpsecSa1, _
                     CConst.TypeAdminSetting.ctlIpsecIke3, _
                     CConst.TypeAdminSetting.ctlIpsecIke4, _
                     CConst.TypeAdminSetting.ctlIpsecSa3, _
                     CConst.TypeAdminSetting.ctlIpsecSa4, _
                     CConst.TypeAdminSetting.ctlIpsecSa5, _
                     CConst.TypeAdminSetting.ctlIpsecSa6, _
                     CConst.TypeAdminSetting.ctlIpsecSa7, _
                     CConst.TypeAdminSetting.ctlIpsecSa8

                    ctlType = Nothing
                    Return Nothing
                Case Else
                    ctlType = Nothing
                    Return Nothing
            End Select
            'Modified for HDD 2018/09/04 END
        End Function

        ''' <summary>
        ''' 初期値を返します。
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">基となる情報</param>
        ''' <param name="enmType">種別</param>
        ''' <param name="objControl">取得しようとしている情報に関連付いているコントロール</param>
        ''' <returns>初期値</returns>
        ''' <remarks>取得しようとしている情報に関連付いているコントロールは、ネットワークグループの場合は、必ずIControlGroupの実装を意味する</remarks>
        Public Shared Function GetDefaultData( _
                           ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                           ByVal enmType As CConst.TypeAdminSetting, _
                           ByVal objControl As System.Windows.Forms.Control _
                         ) As String
            Dim strValue As String = ""
            ' Defaults are read from the supplied original settings, not from the controls. A
            ' Nothing settings object throws here before any type is checked.
            Dim objNetwork As DataObjectV42.Device.AdminSetting.CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                ' The first four cases read fields of the IPsec block and never touch objControl,
                ' so for them the control argument may be anything, even Nothing.
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    strValue = objNetwork.TcpipGeneral.Ipsec.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    strValue = objNetwork.TcpipGeneral.Ipsec.Ike.EffectiveTime
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    strValue = objNetwork.TcpipGeneral.Ipsec.Ike.DiffieHellmanGroup
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    strValue = objNetwork.TcpipGeneral.Ipsec.IpsecSa.ScrapTime
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    ' For IKE, SA and PFS the child control itself builds the default string from
                    ' the whole TcpipGeneral block through CreateValueList. For these three types,
                    ' objControl must be an MfpIpSecSetting or the cast throws.
                    strValue = GetControlType(objControl).ctlIpsecIke.CreateValueList(objNetwork.TcpipGeneral)
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    strValue = GetControlType(objControl).ctlIpsecSa.CreateValueList(objNetwork.TcpipGeneral)
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    strValue = GetControlType(objControl).ctlIpsecPfs.CreateValueList(objNetwork.TcpipGeneral)
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            objNetwork = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールを表示します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        Public Shared Sub VisibleTargetPanel( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         )
            ' Only sets the matching child to visible and never sets Visible to False, so children
            ' made visible by earlier calls stay visible.
            Dim ctlType As MfpIpSecSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    ctlType.ctlIpsecEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    ctlType.ctlIpsecEffectiveTime.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    ctlType.ctlIpsecDiffieHellmanGroup.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    ctlType.ctlIpsecScrapTime.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecIke
                    ctlType.ctlIpsecIke.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecSa
                    ctlType.ctlIpsecSa.Visible = True
                Case CConst.TypeAdminSetting.ctlIpsecPfs
                    ctlType.ctlIpsecPfs.Visible = True
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
        End Sub

        ''' <summary>
        ''' GUI項目をオブジェクトに反映します。
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objDeviceAdminSetting">反映先のオブジェクト</param>
        Public Shared Sub GUIToObject( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByRef objDeviceAdminSetting As CDeviceAdminSetting _
                         )
            ' There is no per-type switch here: the whole transfer from the children into the
            ' settings object is done by the composite's own GUIToObject in one call.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' コントロールを初期化します。
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objParameterInfo">初期化に使用すべき情報</param>
        Public Shared Sub InitControl( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal objParameterInfo As CParameterInfo _
                         )
            ' All seven children are initialised in one pass, whether visible or not. Each shares
            ' the composite's ToolTip1 and the same objParameterInfo.
            Dim ctlType As MfpIpSecSetting = GetControlType(objControl)

            Dim objDefineItem As CDefineItem
            ' The enable switch takes its on and off captions from objParameterInfo rather than
            ' from a definition item.
            ctlType.ctlIpsecEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, _
                                               ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' objDefineItem is reused for each text and list child. GetDefineItem returns Nothing
            ' only for types it does not match, and each type passed in this method is one it
            ' matches.
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpsecEffectiveTime)
            ' Effective time and scrap time are both writable text fields of input type japaneseAN
            ' whose values are shown on the spread.
            ctlType.ctlIpsecEffectiveTime.InitControl(objDefineItem, PsaInputText.ControlType.japaneseAN, _
                                                      ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup)
            ' The Diffie-Hellman group is a choice list filled from
            ' CAdmin.GetIpsecDiffieHellmanGroupItemList(). Unlike the text fields, it is set not
            ' to show its value on the spread.
            ctlType.ctlIpsecDiffieHellmanGroup.InitControl(objDefineItem, _
                                               CAdmin.GetIpsecDiffieHellmanGroupItemList(), _
                                                ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpsecScrapTime)
            ctlType.ctlIpsecScrapTime.InitControl(objDefineItem, PsaInputText.ControlType.japaneseAN, _
                                                  ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The IKE, SA and PFS children get no definition item and no input type, only the
            ' tooltip and the parameter info, and none of them shows its value on the spread.
            ctlType.ctlIpsecIke.InitControl(ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
            ctlType.ctlIpsecSa.InitControl(ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
            ctlType.ctlIpsecPfs.InitControl(ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
            ctlType = Nothing
        End Sub

        ''' <summary>
        ''' タイプにて指定された項目に対応するデータ領域に格納されているインスタンスを返します。
        ''' </summary>
        ''' <param name="enmType">種別</param>
        ''' <returns>データ領域に格納されているインスタンス</returns>
        Private Shared Function GetDefineItem( _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As CDefineItem
            ' Definition items are looked up in the IPsec part of
            ' Validater.DefDeviceInfoDetail_TcpipGeneral, independent of any control or device
            ' settings passed to the other methods.
            Dim objIpsec As Objects.DeviceInfoDetail.Parameter.TcpipGeneral.CIpsec = Validater.DefDeviceInfoDetail_TcpipGeneral.Ipsec
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpsecEnable
                    Return objIpsec.Enable
                Case CConst.TypeAdminSetting.ctlIpsecEffectiveTime
                    Return objIpsec.Ike.EffectiveTime
                Case CConst.TypeAdminSetting.ctlIpsecDiffieHellmanGroup
                    Return objIpsec.Ike.DiffieHellmanGroup
                Case CConst.TypeAdminSetting.ctlIpsecScrapTime
                    Return objIpsec.IpsecSa.ScrapTime
                ' IKE, SA, PFS and every other unmatched type fall through to Nothing; only the
                ' four cases above have a definition item here.
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            objIpsec = Nothing
            Return Nothing
        End Function
    End Class


    ''' <summary>
    ''' Follows the same pattern as CIpSecSetting for five IPv6 items: auto, global address, prefix
    ''' length, link-local address and gateway address. None of them is list-valued, so
    ''' GetDefaultData never needs its control argument.
    ''' </summary>
    Public Class CIpV6AddressSetting
        ''' <summary>
        ''' 対象のコントロールをIPv6アドレス設定コントロールとして返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <returns>IPv6アドレス設定コントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpIpV6AddressSetting
            ' Same cast rule as for IPsec: a control of any other type throws
            ' InvalidCastException, and Nothing passes through.
            Return CType(objControl, MfpIpV6AddressSetting)
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールに表示されている値を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>コントロールに表示されている値</returns>
        Public Shared Function GetDisplayData( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As String
            Dim strValue As String = ""
            ' Reads the child through GetValue. An IPsec type such as ctlIpsecPfs matches no case
            ' and yields "".
            Dim ctlType As MfpIpV6AddressSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strValue = ctlType.ctlIpv6Auto.GetValue()
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strValue = ctlType.ctlIpv6GlobalAddress.GetValue()
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strValue = ctlType.ctlIpv6PrefixLength.GetValue()
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strValue = ctlType.ctlIpv6LinkLocalAddress.GetValue()
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strValue = ctlType.ctlIpv6GatewayAddress.GetValue()
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールに表示されている値を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>コントロールに表示されている値</returns>
        Public Shared Function GetDisplayValue( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As String
            Dim strValue As String = ""
            ' Mirrors GetDisplayData but uses GetText; both switches must list the same five
            ' types.
            Dim ctlType As MfpIpV6AddressSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strValue = ctlType.ctlIpv6Auto.GetText()
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strValue = ctlType.ctlIpv6GlobalAddress.GetText()
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strValue = ctlType.ctlIpv6PrefixLength.GetText()
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strValue = ctlType.ctlIpv6LinkLocalAddress.GetText()
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strValue = ctlType.ctlIpv6GatewayAddress.GetText()
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールの参照を返します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        ''' <returns>関連付いているコントロールの参照</returns>
        Public Shared Function GetControl( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As System.Windows.Forms.Control
            ' A matched type returns the child control inside the composite; the local is cleared
            ' only on the path that returns Nothing.
            Dim ctlType As MfpIpV6AddressSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    Return ctlType.ctlIpv6Auto
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    Return ctlType.ctlIpv6GlobalAddress
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    Return ctlType.ctlIpv6PrefixLength
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    Return ctlType.ctlIpv6LinkLocalAddress
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    Return ctlType.ctlIpv6GatewayAddress
                ' Unlike CIpSecSetting there is no explicit list of sub-item types here; every
                ' unmatched type lands in this branch and gets Nothing.
                Case Else
                    ctlType = Nothing
                    Return Nothing
            End Select
            'Modified for HDD 2018/09/04 END
        End Function

        ''' <summary>
        ''' 初期値を返します。
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">基となる情報</param>
        ''' <param name="enmType">種別</param>
        ''' <param name="objControl">取得しようとしている情報に関連付いているコントロール</param>
        ''' <returns>初期値</returns>
        ''' <remarks>取得しようとしている情報に関連付いているコントロールは、ネットワークグループの場合は、必ずIControlGroupの実装を意味する</remarks>
        Public Shared Function GetDefaultData( _
                           ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                           ByVal enmType As CConst.TypeAdminSetting, _
                           ByVal objControl As System.Windows.Forms.Control _
                         ) As String
            Dim strValue As String = ""
            ' All five defaults come from the Ipv6Address block of the original settings, and
            ' objControl is never used, so it may be Nothing. A Nothing settings object,
            ' NetworkSetting or TcpipGeneral throws here regardless of enmType.
            Dim objIpv6Address As DataObjectV42.Device.AdminSetting.Network.Parameter.CIpv6Address = objOriginalDeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipv6Address
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                ' IsAuto is turned into text with ToString, while the address and prefix fields
                ' are assigned to the string result as they are. Example: ctlIpv6GatewayAddress
                ' returns GatewayAddress unchanged.
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    strValue = objIpv6Address.IsAuto.ToString()
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    strValue = objIpv6Address.GlobalAddress
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    strValue = objIpv6Address.PrefixLength
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    strValue = objIpv6Address.LinkLocalAddress
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    strValue = objIpv6Address.GatewayAddress
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            objIpv6Address = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' タイプにて指定された項目に関連付いているコントロールを表示します。
        ''' </summary>
        ''' <param name="objControl">対象のコントロール</param>
        ''' <param name="enmType">種別</param>
        Public Shared Sub VisibleTargetPanel( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal enmType As CConst.TypeAdminSetting _
                         )
            ' Only the matching child is switched on; children made visible by earlier calls stay
            ' visible.
            Dim ctlType As MfpIpV6AddressSetting = GetControlType(objControl)
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    ctlType.ctlIpv6Auto.Visible = True
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    ctlType.ctlIpv6GlobalAddress.Visible = True
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    ctlType.ctlIpv6PrefixLength.Visible = True
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    ctlType.ctlIpv6LinkLocalAddress.Visible = True
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    ctlType.ctlIpv6GatewayAddress.Visible = True
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            ctlType = Nothing
        End Sub

        ''' <summary>
        ''' GUI項目をオブジェクトに反映します。
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objDeviceAdminSetting">反映先のオブジェクト</param>
        Public Shared Sub GUIToObject( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByRef objDeviceAdminSetting As CDeviceAdminSetting _
                         )
            ' All IPv6 items are written back through the composite's own GUIToObject, with no
            ' selection by type in this class.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' コントロールを初期化します。
        ''' </summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objParameterInfo">初期化に使用すべき情報</param>
        Public Shared Sub InitControl( _
                           ByVal objControl As System.Windows.Forms.Control, _
                           ByVal objParameterInfo As CParameterInfo _
                         )
            ' All five children are initialised together, share ToolTip1 and objParameterInfo, and
            ' all show their values on the spread.
            Dim ctlType As MfpIpV6AddressSetting = GetControlType(objControl)

            Dim objDefineItem As CDefineItem
            ' As with IPsec enable, the auto switch gets its on and off captions from
            ' objParameterInfo and not from a definition item.
            ctlType.ctlIpv6Auto.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, _
                                               ctlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GlobalAddress)
            ' The global, link-local and gateway address fields use the alphaNumeric input type.
            ' The prefix length below uses japaneseAN, like the IPsec time fields.
            ctlType.ctlIpv6GlobalAddress.InitControl(objDefineItem, PsaInputText.ControlType.alphaNumeric, _
                                                     ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpv6PrefixLength)
            ctlType.ctlIpv6PrefixLength.InitControl(objDefineItem, PsaInputText.ControlType.japaneseAN, _
                                                     ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress)
            ctlType.ctlIpv6LinkLocalAddress.InitControl(objDefineItem, PsaInputText.ControlType.alphaNumeric, _
                                                     ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlIpv6GatewayAddress)
            ctlType.ctlIpv6GatewayAddress.InitControl(objDefineItem, PsaInputText.ControlType.alphaNumeric, _
                                                     ctlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ctlType = Nothing
        End Sub

        ''' <summary>
        ''' タイプにて指定された項目に対応するデータ領域に格納されているインスタンスを返します。
        ''' </summary>
        ''' <param name="enmType">種別</param>
        ''' <returns>データ領域に格納されているインスタンス</returns>
        Private Shared Function GetDefineItem( _
                           ByVal enmType As CConst.TypeAdminSetting _
                         ) As CDefineItem
            ' Lookups read the Ipv6Address part of Validater.DefDeviceInfoDetail_TcpipGeneral.
            ' Each type InitControl passes is matched, so InitControl never gets the Nothing
            ' fallback from here.
            Dim objTcpipGeneral As Objects.DeviceInfoDetail.CTcpipGeneral = Validater.DefDeviceInfoDetail_TcpipGeneral
            'Modified for HDD 2018/09/04 START
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIpv6Auto
                    Return objTcpipGeneral.Ipv6Address.AutoInfo
                Case CConst.TypeAdminSetting.ctlIpv6GlobalAddress
                    Return objTcpipGeneral.Ipv6Address.GlobalAddress
                Case CConst.TypeAdminSetting.ctlIpv6PrefixLength
                    Return objTcpipGeneral.Ipv6Address.PrefixLength
                Case CConst.TypeAdminSetting.ctlIpv6LinkLocalAddress
                    Return objTcpipGeneral.Ipv6Address.LinkLocalAddress
                Case CConst.TypeAdminSetting.ctlIpv6GatewayAddress
                    Return objTcpipGeneral.Ipv6Address.GatewayAddress
                Case Else
            End Select
            'Modified for HDD 2018/09/04 END
            objTcpipGeneral = Nothing
            ' Reached only for types matching no case, which get Nothing.
            Return Nothing
        End Function
    End Class
End Namespace
