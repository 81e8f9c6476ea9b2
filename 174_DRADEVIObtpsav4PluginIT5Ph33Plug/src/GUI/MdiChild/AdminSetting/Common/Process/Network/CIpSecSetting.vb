' Static helpers let the shared admin-setting grid read, show, default and set up the IPsec panel
' through a plain Control and a CConst.TypeAdminSetting value. Each method casts the Control to
' MfpIpSecSetting via GetControlType and picks one of seven sub-controls: IKE, SA, PFS, protocol
' assignment, policy, the enable switch or verification strength. In every method the type
' ctlIpsecEnable maps to the sub-control named ctlIpsecSetting. InitControl sets up all seven
' sub-controls before the other helpers read their values or text. Default values are built by the
' sub-controls themselves from the original device's TCP/IP general settings, and GUIToObject
' leaves writing back to the panel's own method.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Common.Process
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

''' <summary>
''' Class Ipsec
''' Create at 2018/04/06
''' </summary>
''' <remarks>
''' </remarks>
Public Class CIpSecSetting


#Region "Private"
    ''' <summary>
    ''' CType raises InvalidCastException when the Control is not an MfpIpSecSetting; a Nothing
    ''' control fails later, when a member is used.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpIpSecSetting
        Return CType(objControl, MfpIpSecSetting)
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
        ' Stays empty when enmType is not one of the seven IPsec types.
        Dim strRet As String = ""
        Dim objSpecifiedControl As MfpIpSecSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                strRet = objSpecifiedControl.ctlIpsecIke.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strRet = objSpecifiedControl.ctlIpsecSa.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strRet = objSpecifiedControl.ctlIpsecPfs.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strRet = objSpecifiedControl.ctlIpsecProtocolAssign.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strRet = objSpecifiedControl.ctlIpsecPolicy.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                ' The enable type reads ctlIpsecSetting, not a control named after the enum value.
                ' GetDisplayValue, GetControl, GetDefaultData and VisibleTargetPanel use the same
                ' pairing, so a rename has to change all five.
                strRet = objSpecifiedControl.ctlIpsecSetting.GetValue()
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                strRet = objSpecifiedControl.ctlIpsecVerificationStrengthSetting.GetValue()
        End Select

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
        Dim strRet As String = ""
        Dim objSpecifiedControl As MfpIpSecSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                ' Calls GetText on the same sub-controls that GetDisplayData reads with GetValue;
                ' the case list is otherwise identical.
                strRet = objSpecifiedControl.ctlIpsecIke.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strRet = objSpecifiedControl.ctlIpsecSa.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strRet = objSpecifiedControl.ctlIpsecPfs.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strRet = objSpecifiedControl.ctlIpsecProtocolAssign.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strRet = objSpecifiedControl.ctlIpsecPolicy.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                strRet = objSpecifiedControl.ctlIpsecSetting.GetText()
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                strRet = objSpecifiedControl.ctlIpsecVerificationStrengthSetting.GetText()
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
        Dim objSpecifiedControl As MfpIpSecSetting = GetControlType(objControl)

        ' Returns the sub-control itself so that callers can act on it directly. The seven cases
        ' mirror GetDisplayData.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                Return objSpecifiedControl.ctlIpsecIke
            Case CConst.TypeAdminSetting.ctlIpsecSa
                Return objSpecifiedControl.ctlIpsecSa
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                Return objSpecifiedControl.ctlIpsecPfs
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                Return objSpecifiedControl.ctlIpsecProtocolAssign
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                Return objSpecifiedControl.ctlIpsecPolicy
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                Return objSpecifiedControl.ctlIpsecSetting
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                Return objSpecifiedControl.ctlIpsecVerificationStrengthSetting
        End Select

        'Not found
        objSpecifiedControl = Nothing
        ' Types outside the seven IPsec cases give Nothing, so callers must check the result.
        Return Nothing

    End Function
#End Region

#Region "デフォルト設定時にデフォルトのパラメータをセット"
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strRet As String = ""
        ' Defaults come from the original device data, not from the panel. A Nothing
        ' NetworkSetting raises NullReferenceException as soon as a branch reads
        ' item.TcpipGeneral.
        Dim item As CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                ' Each sub-control builds its own default string from the TcpipGeneral object
                ' through CreateValueList, so the format of the result is decided by that control.
                ' objControl is cast again in every branch and must be an MfpIpSecSetting.
                strRet = GetControlType(objControl).ctlIpsecIke.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecSa
                strRet = GetControlType(objControl).ctlIpsecSa.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                strRet = GetControlType(objControl).ctlIpsecPfs.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                strRet = GetControlType(objControl).ctlIpsecProtocolAssign.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                strRet = GetControlType(objControl).ctlIpsecPolicy.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                strRet = GetControlType(objControl).ctlIpsecSetting.CreateValueList(item.TcpipGeneral)
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                ' Verification strength is the one case that passes the Boolean True to
                ' CreateValueList instead of the TCP/IP settings object.
                strRet = GetControlType(objControl).ctlIpsecVerificationStrengthSetting.CreateValueList(True)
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
        Dim objSpecifiedControl As MfpIpSecSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecIke
                ' Only sets Visible to True on the chosen sub-control; nothing here hides the
                ' others.
                objSpecifiedControl.ctlIpsecIke.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecSa
                objSpecifiedControl.ctlIpsecSa.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecPfs
                objSpecifiedControl.ctlIpsecPfs.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecProtocolAssign
                objSpecifiedControl.ctlIpsecProtocolAssign.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecPolicy
                objSpecifiedControl.ctlIpsecPolicy.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                objSpecifiedControl.ctlIpsecSetting.Visible = True
            Case CConst.TypeAdminSetting.ctlIpsecVerificationStrengthSetting
                objSpecifiedControl.ctlIpsecVerificationStrengthSetting.Visible = True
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
        ' The panel's own GUIToObject copies the seven values into the setting object, which is
        ' passed on ByRef as received.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#Region "画面初期化"
    ''' <summary>
    ''' 画面初期化関数
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objSpecifiedControl As MfpIpSecSetting = GetControlType(objControl)
        ' The five list-style sub-controls get only the shared tooltip, the parameter info and
        ' DoDispValueOnSpread.No. The two sub-controls set up below use DoDispValueOnSpread.Yes
        ' instead.
        objSpecifiedControl.ctlIpsecIke.InitControl(objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objSpecifiedControl.ctlIpsecSa.InitControl(objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objSpecifiedControl.ctlIpsecPfs.InitControl(objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objSpecifiedControl.ctlIpsecProtocolAssign.InitControl(objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        objSpecifiedControl.ctlIpsecPolicy.InitControl(objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.No)
        ' The enable switch takes its on/off message texts from the parameter info, the same way
        ' the IPv6 auto switch is set up.
        objSpecifiedControl.ctlIpsecSetting.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' Verification strength gets Nothing for its first four arguments, then the shared
        ' tooltip, the parameter info and DoDispValueOnSpread.Yes.
        objSpecifiedControl.ctlIpsecVerificationStrengthSetting.InitControl(Nothing, Nothing, Nothing, Nothing, objSpecifiedControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objSpecifiedControl = Nothing
    End Sub
#End Region

#End Region

#Region "private(Method)"
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

        ' Definition items are looked up under DefDeviceInfoDetail_TcpipGeneral.Ipsec.
        Dim objIpsec As Define.Objects.DeviceInfoDetail.Parameter.TcpipGeneral.CIpsec = DefDeviceInfoDetail_TcpipGeneral.Ipsec

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlIpsecEnable
                ' Only the enable type has a definition item here; every other IPsec type falls
                ' through to Nothing.
                Return objIpsec.Enable
        End Select

        objIpsec = Nothing

        Return Nothing
    End Function
#End Region

End Class
End Namespace
