' Maps the admin-setting enum values for the DNS section onto the child controls of an
' MfpDnsSetting control, and onto the matching fields of the device's DNS settings object. Each
' public method first casts the passed Control to MfpDnsSetting through GetControlType, then picks
' a child or field with a Select Case on CConst.TypeAdminSetting. InitControl configures the seven
' child controls with definition items from GetDefineItem and the form's ToolTip1. GetDisplayData,
' GetDisplayValue, GetControl and VisibleTargetPanel then read or reveal those children, while
' GetDefaultData reads the same values from a CDeviceAdminSetting. The domain name and the three
' search-domain values have no child control of their own: their definitions and default data are
' folded into the host-name control.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' Has only Shared members and no fields, so each call works only on the control and objects
    ''' passed in and keeps nothing between calls.
    ''' </summary>
    Public Class CDnsSetting

        '----------------------------------------------------------------------
        'GetControlType
        '   機能：コントロールをインスタンス化するためのインスタンスを返す関数
        '   引数：objControl = UCtlAdminMFPの内容を操作するためのインスタンス
        '   戻値：DNS設定コントロール
        '----------------------------------------------------------------------
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpDnsSetting

            ' DirectCast throws InvalidCastException when objControl is not an MfpDnsSetting or a
            ' subclass of it. A Nothing argument passes through as Nothing, so the caller's first
            ' member access then throws NullReferenceException.
            Return DirectCast(objControl, MfpDnsSetting)

        End Function

        '----------------------------------------------------------------------
        'GetDisplayData
        '   機能：意味のある数値を返す関数
        '   引数：コントロール情報
        '   戻値：String型に変換した値
        '----------------------------------------------------------------------
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Starts as an empty string, so an enum value with no assigning branch returns ""
            ' rather than Nothing.
            Dim strKeyValue As String = ""
            Dim ctlTargetMFPControl As MfpDnsSetting = GetControlType(objControl)

            ' Reads GetValue from the matched child. GetDisplayValue reads GetText from the same
            ' child for the same enum value, so the two methods differ only in which accessor they
            ' call.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDnsHostName : strKeyValue = ctlTargetMFPControl.ctlDnsHostName.GetValue()
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : strKeyValue = ctlTargetMFPControl.ctlDnsDomainAutoObtain.GetValue()
                ' These four cases, down to ctlDnsSearchDomainName3, have empty bodies: they match
                ' and do nothing, so the result stays "". Their values live inside the host-name
                ' control, which was given their definitions in InitControl.
                Case CConst.TypeAdminSetting.ctlDnsDomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : strKeyValue = ctlTargetMFPControl.ctlDnsServerAutoObtain.GetValue()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting1.GetValue()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting2.GetValue()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting3.GetValue()
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : strKeyValue = ctlTargetMFPControl.ctlDynamicDnsSetting.GetValue()
            End Select

            'インスタンスの破棄
            ctlTargetMFPControl = Nothing

            ' Clearing the local reference on the line above affects only this variable, not the
            ' control that was passed in.
            Return strKeyValue

        End Function

        '----------------------------------------------------------------------
        'GetDisplayValue
        '   機能：表示用の値を返す関数
        '   引数：コントロール情報
        '   戻値：String型に変換した値
        '----------------------------------------------------------------------
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Empty default, so the four domain-name and search-domain cases below return "" for
            ' display as well.
            Dim strKeyValue As String = ""
            Dim ctlTargetMFPControl As MfpDnsSetting = GetControlType(objControl)

            ' Uses GetText, which gives the text the child shows, in contrast to GetValue in
            ' GetDisplayData.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDnsHostName : strKeyValue = ctlTargetMFPControl.ctlDnsHostName.GetText()
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : strKeyValue = ctlTargetMFPControl.ctlDnsDomainAutoObtain.GetText()
                ' Empty bodies, as in GetDisplayData: these values are shown through the host-name
                ' control, not through a control of their own.
                Case CConst.TypeAdminSetting.ctlDnsDomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : strKeyValue = ctlTargetMFPControl.ctlDnsServerAutoObtain.GetText()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting1.GetText()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting2.GetText()
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : strKeyValue = ctlTargetMFPControl.ctlDNSServerSetting3.GetText()
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : strKeyValue = ctlTargetMFPControl.ctlDynamicDnsSetting.GetText()
            End Select

            'インスタンスの破棄
            ctlTargetMFPControl = Nothing

            Return strKeyValue

        End Function

        '----------------------------------------------------------------------
        'GetControl
        '   機能：コントロール情報を返す
        '   引数：objControl = 対象コントロール
        '         enmType    = コントロールを選定するための列挙体
        '   戻値：戻り値
        '----------------------------------------------------------------------
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            ' The same cast rules apply: a wrong control type throws before any branch is tried.
            Dim ctlTargetMFPControl As MfpDnsSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDnsHostName : Return ctlTargetMFPControl.ctlDnsHostName
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : Return ctlTargetMFPControl.ctlDnsDomainAutoObtain
                ' These four cases match but do not return, so control leaves the Select and
                ' reaches Return Nothing at the end.
                Case CConst.TypeAdminSetting.ctlDnsDomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : Return ctlTargetMFPControl.ctlDnsServerAutoObtain
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : Return ctlTargetMFPControl.ctlDNSServerSetting1
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : Return ctlTargetMFPControl.ctlDNSServerSetting2
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : Return ctlTargetMFPControl.ctlDNSServerSetting3
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : Return ctlTargetMFPControl.ctlDynamicDnsSetting
            End Select

            'インスタンスの破棄
            ctlTargetMFPControl = Nothing

            ' Reached for the four domain-name and search-domain values and for any enum value
            ' outside the DNS set, so callers must allow for Nothing.
            Return Nothing

        End Function

        '----------------------------------------------------------------------
        'GetDefaultData
        '   機能：どのコントロールにデータを設定するかを選択する関数
        '   引数：objOriginalDeviceAdminSetting = デフォルト値となるAdminSetting情報
        '         enmType                       = コントロールを選定するための列挙体
        '         objControl                    = アクセスを行なうコントロール
        '   戻値：String型で格納したデータを返す
        '----------------------------------------------------------------------
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As System.Windows.Forms.Control) As String

            ' Stays "" for the four domain-name and search-domain values, which have empty
            ' branches.
            Dim strTarget As String = ""
            ' Walks NetworkSetting.TcpipGeneral.Dns with no null checks, so a missing object at
            ' any level throws NullReferenceException before the Select runs.
            Dim objDns As DataObjectV34.Device.AdminSetting.Network.Parameter.CDns = objOriginalDeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns
            Select Case enmType
                ' The host-name default joins five values through the host-name control's
                ' CreateValueList: the host name, the domain name, and search domains at indices
                ' 0, 1 and 2. DnsSearchDomainList must therefore hold at least three entries. This
                ' is the only branch that uses objControl, so the other branches do not care what
                ' control type is passed.
                Case CConst.TypeAdminSetting.ctlDnsHostName : strTarget = GetControlType(objControl).ctlDnsHostName.CreateValueList(objDns.HostName, objDns.DomainName, objDns.DnsSearchDomainList(0).DomainName, objDns.DnsSearchDomainList(1).DomainName, objDns.DnsSearchDomainList(2).DomainName)
                ' A Boolean's ToString gives "True" or "False", which is the string form compared
                ' with the toggle controls' values.
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : strTarget = objDns.IsDnsDomainAutoObtain.ToString()
                Case CConst.TypeAdminSetting.ctlDnsDomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : strTarget = objDns.IsDnsServerAutoObtain.ToString()
                ' Server settings 1 to 3 map to DNSServerList indices 0 to 2, so asking for
                ' setting 3 needs at least three entries, or the index throws.
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : strTarget = objDns.DNSServerList(0).IpAddress
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : strTarget = objDns.DNSServerList(1).IpAddress
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : strTarget = objDns.DNSServerList(2).IpAddress
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : strTarget = objDns.IsDynamicDnsSetting.ToString()
            End Select
            ' Clearing the local reference does not change the settings object the caller passed
            ' in.
            objDns = Nothing
            Return strTarget

        End Function

        '----------------------------------------------------------------------
        'VisibleTargetPanel
        '   機能：対象のコントロールを表示する関数
        '   引数：objControl = 対象コントロール
        '         enmType    = 対象パネルを指し示すための列挙体
        '   戻値：なし
        '----------------------------------------------------------------------
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            ' Casts once and reuses the result for whichever child the enum selects.
            Dim ctlTargetMFPControl As MfpDnsSetting = GetControlType(objControl)

            ' Only ever sets Visible to True for the matched child. Nothing here hides the other
            ' children, and the four domain-name and search-domain values change nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDnsHostName : ctlTargetMFPControl.ctlDnsHostName.Visible = True
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : ctlTargetMFPControl.ctlDnsDomainAutoObtain.Visible = True
                Case CConst.TypeAdminSetting.ctlDnsDomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : ctlTargetMFPControl.ctlDnsServerAutoObtain.Visible = True
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : ctlTargetMFPControl.ctlDNSServerSetting1.Visible = True
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : ctlTargetMFPControl.ctlDNSServerSetting2.Visible = True
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : ctlTargetMFPControl.ctlDNSServerSetting3.Visible = True
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : ctlTargetMFPControl.ctlDynamicDnsSetting.Visible = True
            End Select

            'インスタンスの破棄
            ctlTargetMFPControl = Nothing

        End Sub

        '----------------------------------------------------------------------
        'GUIToObject
        '   機能：設定された値を、データにセットする
        '   引数：objControl            = 対象コントロール
        '         objDeviceAdminSetting = 格納先のAdminSetting情報
        '   戻値：なし
        '----------------------------------------------------------------------
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                      ByRef objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting)

            'データの格納処理
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' Configures the seven child controls of an MfpDnsSetting, and all of them share the
        ''' form's ToolTip1, objParameterInfo and DoDispValueOnSpread.Yes. The host-name control
        ''' receives five definition items (host, domain and three search domains), because it edits
        ''' all five values together. The three auto-obtain and dynamic-DNS toggles get the
        ''' ManageOnMessage and ManageOffMessage texts. The three server inputs get their definition
        ''' item, the IpAddress input type and IsReadOnly.No.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

            ' The cast happens once, so a wrong control type throws before any child is
            ' configured.
            Dim ctlTargetMFPControl As MfpDnsSetting = GetControlType(objControl)

            'DNS-
            'ホスト名
            ctlTargetMFPControl.ctlDnsHostName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDnsHostName), GetDefineItem(CConst.TypeAdminSetting.ctlDnsDomainName), GetDefineItem(CConst.TypeAdminSetting.ctlDnsSearchDomainName1), GetDefineItem(CConst.TypeAdminSetting.ctlDnsSearchDomainName2), GetDefineItem(CConst.TypeAdminSetting.ctlDnsSearchDomainName3), ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'ドメイン名
            ctlTargetMFPControl.ctlDnsDomainAutoObtain.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'DNSサーバーアドレス
            ctlTargetMFPControl.ctlDnsServerAutoObtain.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'DNSサーバーアドレス設定１
            ctlTargetMFPControl.ctlDNSServerSetting1.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDNSServerSetting1), PsaInputText.ControlType.IpAddress, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'DNSサーバーアドレス設定２
            ctlTargetMFPControl.ctlDNSServerSetting2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDNSServerSetting2), PsaInputText.ControlType.IpAddress, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'DNSサーバーアドレス設定３
            ctlTargetMFPControl.ctlDNSServerSetting3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDNSServerSetting3), PsaInputText.ControlType.IpAddress, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'ダイナミックDNS設定
            ctlTargetMFPControl.ctlDynamicDnsSetting.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlTargetMFPControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'インスタンスの破棄
            ctlTargetMFPControl = Nothing

        End Sub

        '----------------------------------------------------------------------
        'GetDefineItem
        '   機能：コントロールに紐づいた定義情報を取得する
        '   引数：enmType = 取りたい定義情報の種別を連想する列挙体
        '   戻値：定義情報
        '----------------------------------------------------------------------
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Parameter.CDefineItem

            ' Fetches the shared DNS definition from
            ' Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Dns on every call, so later
            ' changes to that definition are seen by the next call.
            Dim objDefineParameter As Define.Objects.DeviceInfoDetail.Parameter.TcpipGeneral.CDns = Define.Validater.DefDeviceInfoDetail_TcpipGeneral.Dns

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDnsHostName : Return objDefineParameter.HostName
                Case CConst.TypeAdminSetting.ctlDnsDomainAutoObtain : Return objDefineParameter.DnsDomainAutoObtain
                Case CConst.TypeAdminSetting.ctlDnsDomainName : Return objDefineParameter.DomainName
                ' All three search-domain slots return the same DnsSearchDomain.DomainName item,
                ' so the three fields share one definition. For example, a length rule set there
                ' applies to slots 1, 2 and 3 alike.
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName1 : Return objDefineParameter.DnsSearchDomainList.DnsSearchDomain.DomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName2 : Return objDefineParameter.DnsSearchDomainList.DnsSearchDomain.DomainName
                Case CConst.TypeAdminSetting.ctlDnsSearchDomainName3 : Return objDefineParameter.DnsSearchDomainList.DnsSearchDomain.DomainName
                Case CConst.TypeAdminSetting.ctlDnsServerAutoObtain : Return objDefineParameter.DnsServerAutoObtain
                ' The three server slots likewise share the single ServerList.Server.IpAddress
                ' definition item.
                Case CConst.TypeAdminSetting.ctlDNSServerSetting1 : Return objDefineParameter.ServerList.Server.IpAddress
                Case CConst.TypeAdminSetting.ctlDNSServerSetting2 : Return objDefineParameter.ServerList.Server.IpAddress
                Case CConst.TypeAdminSetting.ctlDNSServerSetting3 : Return objDefineParameter.ServerList.Server.IpAddress
                Case CConst.TypeAdminSetting.ctlDynamicDnsSetting : Return objDefineParameter.DynamicDnsSetting
            End Select

            'インスタンスの破棄
            objDefineParameter = Nothing

            ' Reached only for enum values outside the DNS set, because every DNS case above
            ' returns. InitControl passes only DNS values, so it never receives Nothing from here.
            Return Nothing

        End Function

    End Class

End Namespace
