' Defines the parameter types shared by the network admin-setting classes: a validity period, IPX
' notification targets with their notify switches, IPv4 and IPv6 address settings, two
' certificate-verification levels, WebDAV proxy details and WebDAV server settings. Each type is
' an XML-serializable holder whose fields get defaults at declaration, so the empty constructors
' leave no field as Nothing. Every type offers Copy, which rebuilds a new instance member by
' member, and an Equals overload, which compares members in order and stops at the first mismatch.
' Where a setting is On/Off text, an XmlIgnore Boolean property converts it. Several of those
' getters rewrite an empty value to Off when read, so merely reading them can change what Equals
' reports.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    Namespace Parameter
#Region "共通クラス"
        ''' <summary>
        ''' 有効期限
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV54.Device.AdminSetting.Network.Parameter")> _
        Public Class CValidity
            ''' <summary>開始日時</summary>
            Private myStartDateTime As New Device.Common.CCommonTime
            ''' <summary>終了日時</summary>
            Private myEndDateTime As New Device.Common.CCommonTime
            ''' <summary>期間</summary>
            Private myPeriod As String = ""
            ''' <summary>
            ''' 開始日時を取得または設定します
            ''' </summary>
            ''' <value>CCommonTimeオブジェクト</value>
            ''' <returns>開始日時</returns>
            ''' <remarks></remarks>
            Public Property StartDateTime() As Device.Common.CCommonTime
                Get
                    ' StartDateTime and EndDateTime each start as a newly constructed CCommonTime,
                    ' and Period starts as an empty string. A default CValidity therefore never
                    ' holds Nothing in any member.
                    Return myStartDateTime
                End Get
                Set(ByVal Value As Device.Common.CCommonTime)
                    ' The setter accepts Nothing, but Copy and Equals both call methods on this
                    ' value. It must therefore be non-Nothing by the time either of them runs.
                    myStartDateTime = Value
                End Set
            End Property
            ''' <summary>
            ''' 終了日時を取得または設定します
            ''' </summary>
            ''' <value>CCommonTimeオブジェクト</value>
            ''' <returns>終了日時</returns>
            ''' <remarks></remarks>
            Public Property EndDateTime() As Device.Common.CCommonTime
                Get
                    ' EndDateTime is stored independently of StartDateTime. Nothing in this class
                    ' checks that it falls after the start.
                    Return myEndDateTime
                End Get
                Set(ByVal Value As Device.Common.CCommonTime)
                    myEndDateTime = Value
                End Set
            End Property
            ''' <summary>
            ''' 期間を取得または設定します
            ''' </summary>
            ''' <value>期間</value>
            ''' <returns>期間</returns>
            ''' <remarks></remarks>
            Public Property Period() As String
                Get
                    ' Period is free text with an empty default. Equals compares it ordinally, so
                    ' a leading zero or a change of letter case makes two periods differ.
                    Return myPeriod
                End Get
                Set(ByVal Value As String)
                    myPeriod = Value
                End Set
            End Property

            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function Copy() As CValidity
                ' The two times come from CCommonTime's own Copy, while Period, an immutable
                ' string, is shared. The default times created by the new instance's initializers
                ' are replaced, not reused.
                Dim dstValidity As New CValidity
                With dstValidity
                    .StartDateTime = Me.StartDateTime.Copy
                    .EndDateTime = Me.EndDateTime.Copy
                    .Period = Me.Period
                End With
                Return dstValidity
            End Function

            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CValidity) As Boolean
                ' Declared Overloads, so this typed Equals sits beside Object.Equals(Object). A
                ' call with a CValidity argument binds here, while a call through an Object
                ' reference still uses the inherited reference comparison.
                With objInfo
                    ' objInfo must not be Nothing. The With block reads its members directly, so a
                    ' Nothing argument throws NullReferenceException instead of returning False.
                    If Me.StartDateTime.Equals(.StartDateTime) = False Then Return (False)
                    If Me.EndDateTime.Equals(.EndDateTime) = False Then Return (False)
                    If Me.Period.Equals(.Period) = False Then Return (False)
                End With
                Return (True)
            End Function
        End Class

        ''' <summary>
        ''' TargetIPX
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV54.Device.AdminSetting.Network.Parameter")> _
        Public Class CTargetIpx
            ''' <summary>ホスト ネットワーク</summary>
            Dim myHostNetwork As String = ""
            ''' <summary>ホスト ノード</summary>
            Dim myHostNode As String = ""
            ''' <summary>コミュニティ名</summary>
            Dim myCommunityName As String = ""
            ''' <summary>通知設定</summary>
            Dim myNotifySetting As New CTargetIpxNotifySetting
            ''' <summary>
            ''' ホスト ネットワークを設定または取得します
            ''' </summary>
            ''' <value>ホスト ネットワーク</value>
            ''' <returns>ホスト ネットワーク</returns>
            ''' <remarks></remarks>
            Public Property HostNetwork() As String
                Get
                    ' Fields in this class are declared with Dim, which inside a class means
                    ' Private. Only these properties expose them to XmlSerializer, which writes
                    ' HostNetwork, HostNode, CommunityName and NotifySetting under those names.
                    Return Me.myHostNetwork
                End Get
                Set(ByVal Value As String)
                    Me.myHostNetwork = Value
                End Set
            End Property
            ''' <summary>
            ''' ホスト ノードを設定または取得します
            ''' </summary>
            ''' <value>ホスト ノード</value>
            ''' <returns>ホスト ノード</returns>
            ''' <remarks></remarks>
            Public Property HostNode() As String
                Get
                    Return Me.myHostNode
                End Get
                Set(ByVal Value As String)
                    Me.myHostNode = Value
                End Set
            End Property
            ''' <summary>
            ''' コミュニティ名を設定または取得します
            ''' </summary>
            ''' <value>コミュニティ名</value>
            ''' <returns>コミュニティ名</returns>
            ''' <remarks></remarks>
            Public Property CommunityName() As String
                Get
                    Return Me.myCommunityName
                End Get
                Set(ByVal Value As String)
                    ' CommunityName is free text with no length or character check. Equals
                    ' compares it ordinally and case-sensitively.
                    Me.myCommunityName = Value
                End Set
            End Property
            ''' <summary>
            ''' 通知設定を設定または取得します
            ''' </summary>
            ''' <value>CTargetIpxNotifySetting 通知設定</value>
            ''' <returns>CTargetIpxNotifySetting 通知設定</returns>
            ''' <remarks></remarks>
            Public Property NotifySetting() As CTargetIpxNotifySetting
                Get
                    Return Me.myNotifySetting
                End Get
                Set(ByVal Value As CTargetIpxNotifySetting)
                    ' NotifySetting can be replaced as a whole. Copy and Equals both call into it,
                    ' so it must not be set to Nothing.
                    Me.myNotifySetting = Value
                End Set
            End Property
            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' The empty body leaves every member at its field initializer: three empty strings
                ' and a new CTargetIpxNotifySetting whose eleven switches are also empty.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>TargetIPX オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTargetIpx
                ' Copy shares the three strings and calls CTargetIpxNotifySetting.Copy, which
                ' creates a fresh notify object. Switches changed on the copy therefore do not
                ' show up on the source.
                Dim dstIpx As New CTargetIpx
                With dstIpx
                    .HostNetwork = Me.HostNetwork
                    .HostNode = Me.HostNode
                    .CommunityName = Me.CommunityName
                    .NotifySetting = Me.NotifySetting.Copy
                End With
                Return dstIpx
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTargetIpx) As Boolean
                ' Equality holds only when all three strings match ordinally and the notify
                ' settings match switch for switch. Two targets that differ only in their JobEnd
                ' text compare as unequal.
                With objInfo
                    If Me.HostNetwork.Equals(.HostNetwork) = False Then Return (False)
                    If Me.HostNode.Equals(.HostNode) = False Then Return (False)
                    If Me.CommunityName.Equals(.CommunityName) = False Then Return (False)
                    If Me.NotifySetting.Equals(.NotifySetting) = False Then Return (False)
                End With
                Return (True)
            End Function

        End Class

        ''' <summary>
        ''' TargetIPXの通知設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV54.Device.AdminSetting.Network.Parameter")> _
        Public Class CTargetIpxNotifySetting
            ''' <summary>サービスコール</summary>
            Private myServiceCall As String = ""
            ''' <summary>紙詰まり</summary>
            Private myJam As String = ""
            ''' <summary>追加給紙</summary>
            Private mySupplyPaper As String = ""
            ''' <summary>トナー交換</summary>
            Private mySupplyToner As String = ""
            ''' <summary>PMコール</summary>
            Private myPmCall As String = ""
            ''' <summary>ジョブ終了</summary>
            Private myJobEnd As String = ""
            ''' <summary>ステープル交換</summary>
            Private mySupplyStaple As String = ""
            ''' <summary>フィニッシャーオーバーフロー</summary>
            Private myFinisherOver As String = ""
            ''' <summary>フィニッシャー OPT 交換</summary>
            Private myPunchDustRemove As String = ""
            ''' <summary>コールドスタート</summary>
            Private myColdStart As String = ""
            ''' <summary>認証失敗</summary>
            Private myAuthenticationfailuer As String = ""

            ''' <summary>
            ''' サービスコールを設定または取得します
            ''' </summary>
            ''' <value>サービスコール</value>
            ''' <returns>サービスコール</returns>
            ''' <remarks></remarks>
            Public Property ServiceCall() As String
                Get
                    ' All eleven switches are plain strings that start empty, and this class has
                    ' no Boolean helper for them. Callers read and write the raw text, and nothing
                    ' checks it against any fixed set of values.
                    Return Me.myServiceCall
                End Get
                Set(ByVal Value As String)
                    Me.myServiceCall = Value
                End Set
            End Property
            ''' <summary>
            ''' 紙詰まりを設定または取得します
            ''' </summary>
            ''' <value>紙詰まり</value>
            ''' <returns>紙詰まり</returns>
            ''' <remarks></remarks>
            Public Property Jam() As String
                Get
                    ' Each property is a thin wrapper over its field. A value set here appears in
                    ' the XML under the property's own name, for example as a Jam element.
                    Return Me.myJam
                End Get
                Set(ByVal Value As String)
                    Me.myJam = Value
                End Set
            End Property
            ''' <summary>
            ''' 追加給紙を設定または取得します
            ''' </summary>
            ''' <value>追加給紙</value>
            ''' <returns>追加給紙</returns>
            ''' <remarks></remarks>
            Public Property SupplyPaper() As String
                Get
                    Return Me.mySupplyPaper
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyPaper = Value
                End Set
            End Property
            ''' <summary>
            ''' トナー交換を設定または取得します
            ''' </summary>
            ''' <value>トナー交換</value>
            ''' <returns>トナー交換</returns>
            ''' <remarks></remarks>
            Public Property SupplyToner() As String
                Get
                    Return Me.mySupplyToner
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyToner = Value
                End Set
            End Property
            ''' <summary>
            ''' PMコールを設定または取得します
            ''' </summary>
            ''' <value>PMコール</value>
            ''' <returns>PMコール</returns>
            ''' <remarks></remarks>
            Public Property PmCall() As String
                Get
                    Return Me.myPmCall
                End Get
                Set(ByVal Value As String)
                    Me.myPmCall = Value
                End Set
            End Property
            ''' <summary>
            ''' ジョブ終了を設定または取得します
            ''' </summary>
            ''' <value>ジョブ終了</value>
            ''' <returns>ジョブ終了</returns>
            ''' <remarks></remarks>
            Public Property JobEnd() As String
                Get
                    Return Me.myJobEnd
                End Get
                Set(ByVal Value As String)
                    Me.myJobEnd = Value
                End Set
            End Property
            ''' <summary>
            ''' ステープル交換を設定または取得します
            ''' </summary>
            ''' <value>ステープル交換</value>
            ''' <returns>ステープル交換</returns>
            ''' <remarks></remarks>
            Public Property SupplyStaple() As String
                Get
                    Return Me.mySupplyStaple
                End Get
                Set(ByVal Value As String)
                    Me.mySupplyStaple = Value
                End Set
            End Property
            ''' <summary>
            ''' フィニッシャーオーバーフローを設定または取得します
            ''' </summary>
            ''' <value>フィニッシャーオーバーフロー</value>
            ''' <returns>フィニッシャーオーバーフロー</returns>
            ''' <remarks></remarks>
            Public Property FinisherOver() As String
                Get
                    Return Me.myFinisherOver
                End Get
                Set(ByVal Value As String)
                    Me.myFinisherOver = Value
                End Set
            End Property
            ''' <summary>
            ''' フィニッシャー OPT 交換を設定または取得します
            ''' </summary>
            ''' <value>フィニッシャー OPT 交換</value>
            ''' <returns>フィニッシャー OPT 交換</returns>
            ''' <remarks></remarks>
            Public Property PunchDustRemove() As String
                Get
                    Return Me.myPunchDustRemove
                End Get
                Set(ByVal Value As String)
                    Me.myPunchDustRemove = Value
                End Set
            End Property
            ''' <summary>
            ''' コールドスタートを設定または取得します
            ''' </summary>
            ''' <value>コールドスタート</value>
            ''' <returns>コールドスタート</returns>
            ''' <remarks></remarks>
            Public Property ColdStart() As String
                Get
                    Return Me.myColdStart
                End Get
                Set(ByVal Value As String)
                    Me.myColdStart = Value
                End Set
            End Property

            ''' <summary>
            ''' 認証失敗を設定または取得します
            ''' </summary>
            ''' <value>認証失敗</value>
            ''' <returns>認証失敗</returns>
            ''' <remarks></remarks>
            Public Property Authenticationfailuer() As String
                Get
                    ' XmlSerializer uses the property name Authenticationfailuer as the element
                    ' name. Renaming the property therefore changes the XML it reads and writes.
                    Return Me.myAuthenticationfailuer
                End Get
                Set(ByVal Value As String)
                    Me.myAuthenticationfailuer = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' There is nothing to initialize here, because every field already holds an empty
                ' string from its declaration.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CTargetIpxNotifySettingインスタンス</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTargetIpxNotifySetting
                ' All eleven values are strings shared with the source. Since .NET strings are
                ' immutable, later assignments on either object do not affect the other.
                Dim dstIpxNotifySetting As New CTargetIpxNotifySetting
                With dstIpxNotifySetting
                    .ServiceCall = Me.ServiceCall
                    .Jam = Me.Jam
                    .SupplyPaper = Me.SupplyPaper
                    .SupplyToner = Me.SupplyToner
                    .PmCall = Me.PmCall
                    .JobEnd = Me.JobEnd
                    .SupplyStaple = Me.SupplyStaple
                    .FinisherOver = Me.FinisherOver
                    .PunchDustRemove = Me.PunchDustRemove
                    .ColdStart = Me.ColdStart
                    .Authenticationfailuer = Me.Authenticationfailuer
                End With
                Return dstIpxNotifySetting
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTargetIpxNotifySetting) As Boolean
                ' The comparison runs in declaration order from ServiceCall to
                ' Authenticationfailuer and is ordinal, so an empty JobEnd and one holding Off are
                ' different. A Nothing switch on this instance throws NullReferenceException when
                ' reached. A Nothing on objInfo's side just makes that check False, because
                ' String.Equals returns False for a Nothing argument.
                With objInfo
                    If Me.ServiceCall.Equals(.ServiceCall) = False Then Return (False)
                    If Me.Jam.Equals(.Jam) = False Then Return (False)
                    If Me.SupplyPaper.Equals(.SupplyPaper) = False Then Return (False)
                    If Me.SupplyToner.Equals(.SupplyToner) = False Then Return (False)
                    If Me.PmCall.Equals(.PmCall) = False Then Return (False)
                    If Me.JobEnd.Equals(.JobEnd) = False Then Return (False)
                    If Me.SupplyStaple.Equals(.SupplyStaple) = False Then Return (False)
                    If Me.FinisherOver.Equals(.FinisherOver) = False Then Return (False)
                    If Me.PunchDustRemove.Equals(.PunchDustRemove) = False Then Return (False)
                    If Me.ColdStart.Equals(.ColdStart) = False Then Return (False)
                    If Me.Authenticationfailuer.Equals(.Authenticationfailuer) = False Then Return (False)
                End With
                Return (True)
            End Function

        End Class
#Region "IPｱﾄﾞﾚｽ"
        ''' <summary>
        ''' IPｱﾄﾞﾚｽ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="Address")> _
        Public Class CTCPAddress

            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得方法
            ''' </summary>
            ''' <remarks></remarks>
            Private myIpDefinitionMethod As String = IpDefinitionMethod_Auto
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得の設定[Auto]
            ''' </summary>
            ''' <remarks></remarks>
            Private myAutoConfigList As New CAutoConfigList
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <remarks></remarks>
            Private myIpAddress As String = ""
            ''' <summary>
            ''' サブネットマスク
            ''' </summary>
            ''' <remarks></remarks>
            Private mySubnetmask As String = ""
            ''' <summary>
            ''' ゲートウェイ
            ''' </summary>
            ''' <remarks></remarks>
            Private myGateway As String = ""
            ''' <summary>[IPｱﾄﾞﾚｽ取得方法]：手動入力</summary>
            Public Const IpDefinitionMethod_Direct As String = "Direct"
            ''' <summary>[IPｱﾄﾞﾚｽ取得方法]：自動取得</summary>
            Public Const IpDefinitionMethod_Auto As String = "Auto"

            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得方法
            ''' </summary>
            ''' <value>IPｱﾄﾞﾚｽ取得方法</value>
            ''' <returns>IPｱﾄﾞﾚｽ取得方法</returns>
            ''' <remarks></remarks>
            Public Property IpDefinitionMethod() As String
                Get
                    ' Starts as IpDefinitionMethod_Auto. The constant is declared further down,
                    ' which is allowed because VB constants are resolved at compile time.
                    Return (Me.myIpDefinitionMethod)
                End Get
                Set(ByVal Value As String)
                    ' The text is not validated. Any string, including one other than Direct or
                    ' Auto, is stored and serialized as it stands.
                    Me.myIpDefinitionMethod = Value
                End Set
            End Property
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ取得の設定[Auto]
            ''' </summary>
            ''' <value>AutoConfigList</value>
            ''' <returns>AutoConfigList</returns>
            ''' <remarks></remarks>
            Public Property AutoConfigList() As CAutoConfigList
                Get
                    Return (Me.myAutoConfigList)
                End Get
                Set(ByVal Value As CAutoConfigList)
                    ' The replacement list is stored as given. Copy relies on CAutoConfigList.Copy
                    ' and Equals on CAutoConfigList.Equals, so this must not be Nothing.
                    Me.myAutoConfigList = Value
                End Set
            End Property
            ''' <summary>
            ''' IPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <value>IPｱﾄﾞﾚｽ</value>
            ''' <returns>IPｱﾄﾞﾚｽ</returns>
            ''' <remarks></remarks>
            Public Property IpAddress() As String
                Get
                    ' IpAddress, Subnetmask and Gateway are kept as text and start empty. Nothing
                    ' in this class parses them or checks their form.
                    Return (Me.myIpAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myIpAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' サブネットマスク
            ''' </summary>
            ''' <value>サブネットマスク</value>
            ''' <returns>サブネットマスク</returns>
            ''' <remarks></remarks>
            Public Property Subnetmask() As String
                Get
                    Return (Me.mySubnetmask)
                End Get
                Set(ByVal Value As String)
                    Me.mySubnetmask = Value
                End Set
            End Property
            ''' <summary>
            ''' ゲートウェイ
            ''' </summary>
            ''' <value>ゲートウェイ</value>
            ''' <returns>ゲートウェイ</returns>
            ''' <remarks></remarks>
            Public Property Gateway() As String
                Get
                    Return (Me.myGateway)
                End Get
                Set(ByVal Value As String)
                    Me.myGateway = Value
                End Set
            End Property
            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' With an empty body, a new address uses Auto, a fresh AutoConfigList and three
                ' empty strings.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>TCPAddress オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CTCPAddress
                ' The strings are shared, and AutoConfigList goes through its own Copy. The
                ' default list created by the new instance's initializer is replaced.
                Dim dstAddress As New CTCPAddress
                With dstAddress
                    .IpDefinitionMethod = Me.IpDefinitionMethod
                    .AutoConfigList = Me.AutoConfigList.Copy
                    .IpAddress = Me.IpAddress
                    .Subnetmask = Me.Subnetmask
                    .Gateway = Me.Gateway
                End With
                Return dstAddress
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CTCPAddress) As Boolean
                ' Every member is compared, including the manual address fields while the method
                ' is Auto. Two Auto addresses that differ only in a leftover IpAddress text are
                ' therefore unequal. IpDefinitionMethod is compared ordinally, so Auto and auto
                ' differ.
                With objInfo
                    If Me.IpDefinitionMethod.Equals(.IpDefinitionMethod) = False Then Return (False)
                    If Me.AutoConfigList.Equals(.AutoConfigList) = False Then Return (False)
                    If Me.IpAddress.Equals(.IpAddress) = False Then Return (False)
                    If Me.Subnetmask.Equals(.Subnetmask) = False Then Return (False)
                    If Me.Gateway.Equals(.Gateway) = False Then Return (False)
                End With
                Return (True)
            End Function

        End Class

        ''' <summary>
        ''' Ipv6アドレス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="Ipv6Address")> _
        Public Class CIpv6Address
            ''' <summary>
            ''' 自動取得
            ''' </summary>
            ''' <remarks></remarks>
            Private myAuto As String = COMMON_ON
            ''' <summary>
            ''' DHCP設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myDhcp As String = COMMON_OFF
            ''' <summary>
            ''' ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <remarks></remarks>
            Private myGlobalAddress As String = ""
            ''' <summary>
            ''' プレフィックス長
            ''' </summary>
            ''' <remarks></remarks>
            Private myPrefixLength As String = ""
            ''' <summary>
            ''' ｴﾘｱアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myLinkLocalAddress As String = ""
            ''' <summary>
            ''' ｹﾞｰﾄｳｪｲアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myGatewayAddress As String = ""
            ''' <summary>有効/無効：有効</summary>
            Public Const COMMON_ON As String = "On"
            ''' <summary>有効/無効：無効</summary>
            Public Const COMMON_OFF As String = "Off"

            ''' <summary>
            ''' The property is named AutoInfo, but XmlElement maps it to an element named Auto. The
            ''' XML keeps the name Auto while code uses AutoInfo.
            ''' </summary>
            <XmlElement(ElementName:="Auto")> _
            Public Property AutoInfo() As String
                Get
                    Return (Me.myAuto)
                End Get
                Set(ByVal Value As String)
                    Me.myAuto = Value
                End Set
            End Property

            ''' <summary>
            ''' ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <value>ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ</value>
            ''' <returns>ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ</returns>
            ''' <remarks></remarks>
            Public Property GlobalAddress() As String
                Get
                    ' GlobalAddress, PrefixLength, LinkLocalAddress and GatewayAddress are plain
                    ' text fields that start empty. The prefix length is a string, so 64 and 064
                    ' are different values to Equals.
                    Return (Me.myGlobalAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myGlobalAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' DHCP設定
            ''' </summary>
            ''' <value>DHCP設定</value>
            ''' <returns>DHCP設定</returns>
            ''' <remarks></remarks>
            Public Property Dhcp() As String
                Get
                    ' Dhcp defaults to Off. Reading IsDhcp may rewrite an empty value here to Off.
                    Return (Me.myDhcp)
                End Get
                Set(ByVal Value As String)
                    Me.myDhcp = Value
                End Set
            End Property
            ''' <summary>
            ''' プレフィックス長
            ''' </summary>
            ''' <value>プレフィックス長</value>
            ''' <returns>プレフィックス長</returns>
            ''' <remarks></remarks>
            Public Property PrefixLength() As String
                Get
                    Return (Me.myPrefixLength)
                End Get
                Set(ByVal Value As String)
                    Me.myPrefixLength = Value
                End Set
            End Property
            ''' <summary>
            ''' ｴﾘｱアドレス
            ''' </summary>
            ''' <value>ｴﾘｱアドレス</value>
            ''' <returns>ｴﾘｱアドレス</returns>
            ''' <remarks></remarks>
            Public Property LinkLocalAddress() As String
                Get
                    Return (Me.myLinkLocalAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myLinkLocalAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' ｹﾞｰﾄｳｪｲアドレス
            ''' </summary>
            ''' <value>ｹﾞｰﾄｳｪｲアドレス</value>
            ''' <returns>ｹﾞｰﾄｳｪｲアドレス</returns>
            ''' <remarks></remarks>
            Public Property GatewayAddress() As String
                Get
                    Return (Me.myGatewayAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myGatewayAddress = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' An empty body, so the defaults come from the initializers: Auto On, Dhcp Off and
                ' four empty address strings.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CIpv6Address オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CIpv6Address
                ' All six values are strings and are shared with the source. Because strings are
                ' immutable, the two objects stay independent.
                Dim dstCIpv6Address As New CIpv6Address
                With dstCIpv6Address
                    .AutoInfo = Me.AutoInfo
                    .Dhcp = Me.Dhcp
                    .GlobalAddress = Me.GlobalAddress
                    .PrefixLength = Me.PrefixLength
                    .LinkLocalAddress = Me.LinkLocalAddress
                    .GatewayAddress = Me.GatewayAddress
                End With
                Return dstCIpv6Address
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CIpv6Address) As Boolean
                ' Raw text is compared, not the Boolean views. AutoInfo values of empty and On
                ' both read True through IsAuto, yet they are unequal here. Reading IsDhcp
                ' beforehand can turn an empty Dhcp into Off and so change the result of this
                ' comparison.
                With objInfo
                    If Me.AutoInfo.Equals(.AutoInfo) = False Then Return (False)
                    If Me.Dhcp.Equals(.Dhcp) = False Then Return (False)
                    If Me.GlobalAddress.Equals(.GlobalAddress) = False Then Return (False)
                    If Me.PrefixLength.Equals(.PrefixLength) = False Then Return (False)
                    If Me.LinkLocalAddress.Equals(.LinkLocalAddress) = False Then Return (False)
                    If Me.GatewayAddress.Equals(.GatewayAddress) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 自動取得を設定または取得します
            ''' </summary>
            ''' <value> True:On / False:Off
            ''' <para>Auto取得:Boolean</para></value>
            ''' <returns> True:On / False:Off
            ''' <para>Auto取得:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsAuto() As Boolean
                Get
                    ' Only the exact text Off yields False. On, an empty string, Nothing and any
                    ' other text all read as True, since VB's = treats Nothing as an empty string.
                    ' Unlike IsDhcp, this getter never writes back to the field.
                    If Me.myAuto = COMMON_OFF Then
                        Return (False)
                    End If
                    Return (True)
                End Get
                Set(ByVal Value As Boolean)
                    ' Writing always leaves exactly On or Off in AutoInfo.
                    If Value Then
                        Me.myAuto = COMMON_ON
                    Else
                        Me.myAuto = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' DHCP設定を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off</value>
            ''' <returns>True:On / False:Off</returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsDhcp() As Boolean
                Get
                    ' In VB, comparing a string with = Nothing is also true for an empty string,
                    ' so both Nothing and an empty string are replaced by Off before the test.
                    ' This write-back happens during a read: after IsDhcp is read on an object
                    ' whose Dhcp is empty, the Dhcp property returns Off.
                    If Me.myDhcp = Nothing OrElse Me.myDhcp.Length = 0 Then Me.myDhcp = COMMON_OFF
                    If Me.myDhcp = COMMON_ON Then
                        Return (True)
                    End If
                    Return (False)
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myDhcp = COMMON_ON
                    Else
                        Me.myDhcp = COMMON_OFF
                    End If
                End Set
            End Property

        End Class
#End Region
#Region "証明書検証レベル"
        ''' <summary>
        ''' 証明書検証レベル
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="VerificationStrength")> _
        Public Class CVerificationStrength
            ''' <summary>
            ''' 有効期限
            ''' </summary>
            ''' <remarks></remarks>
            Private myExpirationDate As String = COMMON_ON
            ''' <summary>
            ''' CN
            ''' </summary>
            ''' <remarks></remarks>
            Private myCN As String = COMMON_OFF
            ''' <summary>
            ''' キー用途
            ''' </summary>
            ''' <remarks></remarks>
            Private myKeyDirections As String = COMMON_OFF
            ''' <summary>
            ''' チェイン
            ''' </summary>
            ''' <remarks></remarks>
            Private myChain As String = COMMON_OFF
            ''' <summary>
            ''' 期限切れ警告メール
            ''' </summary>
            ''' <remarks></remarks>
            Private myLapseConfirmation As String = COMMON_OFF
            ''' <summary>有効/無効：有効</summary>
            Public Const COMMON_ON As String = "On"
            ''' <summary>有効/無効：無効</summary>
            Public Const COMMON_OFF As String = "Off"

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>有効期限</value>
            ''' <returns>有効期限</returns>
            ''' <remarks></remarks>
            Public Property ExpirationDate() As String
                Get
                    ' The five checks are stored as On/Off text: ExpirationDate starts On, and CN,
                    ' KeyDirections, Chain and LapseConfirmation start Off. Each check has a
                    ' String property, which XmlSerializer writes, and an XmlIgnore Boolean Is
                    ' property for code.
                    Return (Me.myExpirationDate)
                End Get
                Set(ByVal Value As String)
                    ' The raw setter accepts any text. The Is getters later treat anything but
                    ' exactly On as False, and they turn Nothing or an empty value into Off on the
                    ' way.
                    Me.myExpirationDate = Value
                End Set
            End Property
            ''' <summary>
            ''' CNを設定または取得します
            ''' </summary>
            ''' <value>CN</value>
            ''' <returns>CN</returns>
            ''' <remarks></remarks>
            Public Property CN() As String
                Get
                    Return (Me.myCN)
                End Get
                Set(ByVal Value As String)
                    Me.myCN = Value
                End Set
            End Property

            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>キー用途</value>
            ''' <returns>キー用途</returns>
            ''' <remarks></remarks>
            Public Property KeyDirections() As String
                Get
                    Return (Me.myKeyDirections)
                End Get
                Set(ByVal Value As String)
                    Me.myKeyDirections = Value
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>チェイン</value>
            ''' <returns>チェイン</returns>
            ''' <remarks></remarks>
            Public Property Chain() As String
                Get
                    Return (Me.myChain)
                End Get
                Set(ByVal Value As String)
                    Me.myChain = Value
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>期限切れ警告メール</value>
            ''' <returns>期限切れ警告メール</returns>
            ''' <remarks></remarks>
            Public Property LapseConfirmation() As String
                Get
                    Return (Me.myLapseConfirmation)
                End Get
                Set(ByVal Value As String)
                    Me.myLapseConfirmation = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' An empty body, since the initializers already give ExpirationDate On and the
                ' other four checks Off.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>VerificationStrength オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CVerificationStrength
                ' Every member is a string, so the copy shares them, and all of the new instance's
                ' defaults are overwritten.
                Dim dstVerificationStrength As New CVerificationStrength
                With dstVerificationStrength
                    .ExpirationDate = Me.ExpirationDate
                    .CN = Me.CN
                    .KeyDirections = Me.KeyDirections
                    .Chain = Me.Chain
                    .LapseConfirmation = Me.LapseConfirmation
                End With
                Return dstVerificationStrength
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CVerificationStrength) As Boolean
                ' The stored text is compared in the order ExpirationDate, CN, KeyDirections,
                ' Chain, LapseConfirmation, ordinally via String.Equals. A member that is Nothing
                ' on this side throws when reached. One empty here and Off on objInfo counts as
                ' different, unless an Is getter has normalized it first.
                With objInfo
                    If Me.ExpirationDate.Equals(.ExpirationDate) = False Then Return (False)
                    If Me.CN.Equals(.CN) = False Then Return (False)
                    If Me.KeyDirections.Equals(.KeyDirections) = False Then Return (False)
                    If Me.Chain.Equals(.Chain) = False Then Return (False)
                    If Me.LapseConfirmation.Equals(.LapseConfirmation) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>有効期限:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>有効期限:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsExpirationDate() As Boolean
                Get
                    ' All Is getters of this class follow this pattern: Nothing or an empty value
                    ' becomes Off and is stored back, then only the exact text On returns True.
                    ' For example, an empty ExpirationDate reads False and holds Off afterwards,
                    ' and a stored on also reads False.
                    If Me.myExpirationDate = Nothing OrElse Me.myExpirationDate.Length() = 0 Then Me.myExpirationDate = COMMON_OFF
                    If Me.myExpirationDate.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' The setter never stores empty text, so after any Is assignment Equals sees
                    ' On or Off for that check.
                    If Value Then
                        Me.myExpirationDate = COMMON_ON
                    Else
                        Me.myExpirationDate = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' CNを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>CN:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>CN:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsCN() As Boolean
                Get
                    ' CN follows the same rule. The CN check exists only in this class, not in
                    ' CVerificationStrengthOffCN.
                    If Me.myCN = Nothing OrElse Me.myCN.Length() = 0 Then Me.myCN = COMMON_OFF
                    If Me.myCN.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myCN = COMMON_ON
                    Else
                        Me.myCN = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>キー用途:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>キー用途:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsKeyDirections() As Boolean
                Get
                    ' KeyDirections follows the same normalize-then-compare rule, so on and ON
                    ' both read as False.
                    If Me.myKeyDirections = Nothing OrElse Me.myKeyDirections.Length() = 0 Then Me.myKeyDirections = COMMON_OFF
                    If Me.myKeyDirections.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myKeyDirections = COMMON_ON
                    Else
                        Me.myKeyDirections = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>チェイン:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>チェイン:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsChain() As Boolean
                Get
                    ' Chain follows the same rule, so reading this getter can change what Equals
                    ' later reports for Chain.
                    If Me.myChain = Nothing OrElse Me.myChain.Length() = 0 Then Me.myChain = COMMON_OFF
                    If Me.myChain.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myChain = COMMON_ON
                    Else
                        Me.myChain = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsLapseConfirmation() As Boolean
                Get
                    ' LapseConfirmation follows the same rule. Its default is Off, so a new object
                    ' reads False here without any write-back taking effect.
                    If Me.myLapseConfirmation = Nothing OrElse Me.myLapseConfirmation.Length() = 0 Then Me.myLapseConfirmation = COMMON_OFF
                    If Me.myLapseConfirmation.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myLapseConfirmation = COMMON_ON
                    Else
                        Me.myLapseConfirmation = COMMON_OFF
                    End If
                End Set
            End Property

        End Class

        ''' <summary>
        ''' 証明書検証レベル(CN Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="VerificationStrengthOffCN")> _
        Public Class CVerificationStrengthOffCN
            ''' <summary>
            ''' 有効期限
            ''' </summary>
            ''' <remarks></remarks>
            Private myExpirationDate As String = COMMON_ON
            ''' <summary>
            ''' キー用途
            ''' </summary>
            ''' <remarks></remarks>
            Private myKeyDirections As String = COMMON_OFF
            ''' <summary>
            ''' チェイン
            ''' </summary>
            ''' <remarks></remarks>
            Private myChain As String = COMMON_OFF
            ''' <summary>
            ''' 期限切れ警告メール
            ''' </summary>
            ''' <remarks></remarks>
            Private myLapseConfirmation As String = COMMON_OFF
            ''' <summary>有効/無効：有効</summary>
            Public Const COMMON_ON As String = "On"
            ''' <summary>有効/無効：無効</summary>
            Public Const COMMON_OFF As String = "Off"

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>有効期限</value>
            ''' <returns>有効期限</returns>
            ''' <remarks></remarks>
            Public Property ExpirationDate() As String
                Get
                    ' This class has the same checks and defaults as CVerificationStrength without
                    ' CN: ExpirationDate On and the other three Off. It is serialized under its
                    ' own type name, VerificationStrengthOffCN. The two classes share no base
                    ' type, so code moving values between them has to copy the four fields one by
                    ' one.
                    Return (Me.myExpirationDate)
                End Get
                Set(ByVal Value As String)
                    Me.myExpirationDate = Value
                End Set
            End Property

            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>キー用途</value>
            ''' <returns>キー用途</returns>
            ''' <remarks></remarks>
            Public Property KeyDirections() As String
                Get
                    Return (Me.myKeyDirections)
                End Get
                Set(ByVal Value As String)
                    Me.myKeyDirections = Value
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>チェイン</value>
            ''' <returns>チェイン</returns>
            ''' <remarks></remarks>
            Public Property Chain() As String
                Get
                    Return (Me.myChain)
                End Get
                Set(ByVal Value As String)
                    Me.myChain = Value
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>期限切れ警告メール</value>
            ''' <returns>期限切れ警告メール</returns>
            ''' <remarks></remarks>
            Public Property LapseConfirmation() As String
                Get
                    Return (Me.myLapseConfirmation)
                End Get
                Set(ByVal Value As String)
                    Me.myLapseConfirmation = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' An empty body, so the defaults come from the field initializers.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>VerificationStrengthOffCN オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CVerificationStrengthOffCN
                ' Copies the four strings. There is no CN to carry.
                Dim dstVerificationStrengthOffCN As New CVerificationStrengthOffCN
                With dstVerificationStrengthOffCN
                    .ExpirationDate = Me.ExpirationDate
                    .KeyDirections = Me.KeyDirections
                    .Chain = Me.Chain
                    .LapseConfirmation = Me.LapseConfirmation
                End With
                Return dstVerificationStrengthOffCN
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CVerificationStrengthOffCN) As Boolean
                ' This is the same ordinal, in-order comparison as CVerificationStrength.Equals
                ' without the CN step. Passing a CVerificationStrength does not bind here because
                ' the argument type differs; the call resolves to Object.Equals(Object), which
                ' compares references.
                With objInfo
                    If Me.ExpirationDate.Equals(.ExpirationDate) = False Then Return (False)
                    If Me.KeyDirections.Equals(.KeyDirections) = False Then Return (False)
                    If Me.Chain.Equals(.Chain) = False Then Return (False)
                    If Me.LapseConfirmation.Equals(.LapseConfirmation) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>有効期限:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>有効期限:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsExpirationDate() As Boolean
                Get
                    ' Normalizes Nothing or an empty value to Off and stores it, then returns True
                    ' only for the exact text On, as the full class does.
                    If Me.myExpirationDate = Nothing OrElse Me.myExpirationDate.Length() = 0 Then Me.myExpirationDate = COMMON_OFF
                    If Me.myExpirationDate.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myExpirationDate = COMMON_ON
                    Else
                        Me.myExpirationDate = COMMON_OFF
                    End If
                End Set
            End Property

            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>キー用途:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>キー用途:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsKeyDirections() As Boolean
                Get
                    ' KeyDirections follows the same normalize-then-compare rule.
                    If Me.myKeyDirections = Nothing OrElse Me.myKeyDirections.Length() = 0 Then Me.myKeyDirections = COMMON_OFF
                    If Me.myKeyDirections.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myKeyDirections = COMMON_ON
                    Else
                        Me.myKeyDirections = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>チェイン:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>チェイン:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsChain() As Boolean
                Get
                    ' Chain follows the same rule, so an empty Chain becomes Off on the first
                    ' read.
                    If Me.myChain = Nothing OrElse Me.myChain.Length() = 0 Then Me.myChain = COMMON_OFF
                    If Me.myChain.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myChain = COMMON_ON
                    Else
                        Me.myChain = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsLapseConfirmation() As Boolean
                Get
                    ' LapseConfirmation follows the same rule. Reading all four Is getters once
                    ' therefore leaves every field holding On or Off.
                    If Me.myLapseConfirmation = Nothing OrElse Me.myLapseConfirmation.Length() = 0 Then Me.myLapseConfirmation = COMMON_OFF
                    If Me.myLapseConfirmation.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myLapseConfirmation = COMMON_ON
                    Else
                        Me.myLapseConfirmation = COMMON_OFF
                    End If
                End Set
            End Property

        End Class
#End Region
        ''' <summary>
        ''' WebDav Proxy情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CWebDavProxy
            ''' <summary>
            ''' サーバアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myServerAddress As String = ""
            ''' <summary>
            ''' ポート番号
            ''' </summary>
            ''' <remarks></remarks>
            Private myPortNo As String = "8080"
            ''' <summary>
            ''' ユーザ名
            ''' </summary>
            ''' <remarks></remarks>
            Private myUserName As String = ""
            ''' <summary>
            ''' パスワード設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myPassword As String = ""
            ''' <summary>
            ''' パスワードの設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myPasswordEnable As String = False

            ''' <summary>
            ''' サーバアドレスを設定または取得します
            ''' </summary>
            ''' <value>サーバアドレス</value>
            ''' <returns>サーバアドレス</returns>
            ''' <remarks></remarks>
            Public Property ServerAddress() As String
                Get
                    ' This class has no XmlType attribute, so its XML type name is the class name
                    ' CWebDavProxy, in the serializer's default namespace.
                    Return Me.myServerAddress
                End Get
                Set(ByVal Value As String)
                    Me.myServerAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' ポート番号を設定または取得します
            ''' </summary>
            ''' <value>ポート番号</value>
            ''' <returns>ポート番号</returns>
            ''' <remarks></remarks>
            Public Property PortNo() As String
                Get
                    ' The port is text with a default of 8080, and nothing checks that it is
                    ' numeric. Equals treats 8080 and 08080 as different.
                    Return Me.myPortNo
                End Get
                Set(ByVal Value As String)
                    Me.myPortNo = Value
                End Set
            End Property
            ''' <summary>
            ''' ユーザ名を設定または取得します
            ''' </summary>
            ''' <value>ユーザ名</value>
            ''' <returns>ユーザ名</returns>
            ''' <remarks></remarks>
            Public Property UserName() As String
                Get
                    ' UserName starts empty and is compared ordinally, so letter case matters to
                    ' Equals.
                    Return Me.myUserName
                End Get
                Set(ByVal Value As String)
                    Me.myUserName = Value
                End Set
            End Property
            ''' <summary>
            ''' パスワードを設定または取得します
            ''' </summary>
            ''' <value>パスワード</value>
            ''' <returns>パスワード</returns>
            ''' <remarks></remarks>
            Public Property Password() As String
                Get
                    ' The password is kept as an ordinary string. Copy copies it and Equals
                    ' compares it like the other members, and XmlSerializer writes it because it
                    ' is not marked XmlIgnore.
                    Return myPassword
                End Get
                Set(ByVal Value As String)
                    myPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' パスワードの設定を設定または取得します
            ''' </summary>
            ''' <value>パスワードの設定</value>
            ''' <returns>パスワードの設定</returns>
            ''' <remarks>設定をTrueとする場合にIsPasswordEnabledプロパティを使用してください</remarks>
            Public Property PasswordEnable() As String
                Get
                    ' Holds text, not a Boolean. With Option Strict off, the False initializer
                    ' stores the text False, and IsPasswordEnable converts in both directions.
                    Return myPasswordEnable
                End Get
                Set(ByVal Value As String)
                    myPasswordEnable = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' An empty body. The defaults are an empty address, user name and password, port
                ' 8080, and PasswordEnable as the text False.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CWebDavProxy オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CWebDavProxy
                ' All five members are strings and are shared with the source.
                Dim dstCWebDavProxy As New CWebDavProxy
                With dstCWebDavProxy
                    .ServerAddress = Me.ServerAddress
                    .PortNo = Me.PortNo
                    .UserName = Me.UserName
                    .Password = Me.Password
                    .PasswordEnable = Me.PasswordEnable
                End With
                Return dstCWebDavProxy
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CWebDavProxy) As Boolean
                ' All five strings are compared ordinally, the password included. PasswordEnable
                ' values False and false are unequal here, even though IsPasswordEnable reads both
                ' as False.
                With objInfo
                    If Me.ServerAddress.Equals(.ServerAddress) = False Then Return (False)
                    If Me.PortNo.Equals(.PortNo) = False Then Return (False)
                    If Me.UserName.Equals(.UserName) = False Then Return (False)
                    If Me.Password.Equals(.Password) = False Then Return (False)
                    If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' パスワードの設定を設定または取得します
            ''' </summary>
            ''' <value>True:設定 / False:未設定</value>
            ''' <returns>True:設定 / False:未設定</returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> Public Property IsPasswordEnable() As Boolean
                Get
                    ' CBool parses the text: True or False in any case, or a number where zero is
                    ' False. Empty, Nothing or any other text throws InvalidCastException, so a
                    ' PasswordEnable holding something like On cannot be read through this
                    ' property.
                    Return CBool(Me.myPasswordEnable)
                End Get
                Set(ByVal Value As Boolean)
                    ' CStr of a Boolean gives True or False, which CBool reads back to the same
                    ' value.
                    Me.myPasswordEnable = CStr(Value)
                End Set
            End Property

        End Class

        ''' <summary>
        ''' WebDAVサーバ設定情報
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="WebDavServerSetting")> _
        Public Class CWebDavServerSetting
            ''' <summary>
            ''' 有効無効設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myEnable As String = ENABLE_OFF
            ''' <summary>
            ''' SSL設定
            ''' </summary>
            ''' <remarks></remarks>
            Private mySSL As String = SSL_OFF
            ''' <summary>
            ''' カウンタパスワード
            ''' </summary>
            ''' <remarks></remarks>
            Private myCounterPassword As String = ""
            ''' <summary>
            ''' カウンタパスワード編集フラグ
            ''' </summary>
            ''' <remarks></remarks>
            Private myCounterPasswordWrite As Boolean = False
            ''' <summary>
            ''' 現在登録されているカウンタパスワード
            ''' </summary>
            ''' <remarks></remarks>
            Private myCurrentCounterPassword As String = ""
            ''' <summary>
            ''' 初期パスワード(0000000)チェックON/OFF
            ''' </summary>
            ''' <remarks></remarks>
            Private myInitialPasswordCheck As String = ""

            ''' <summary>
            ''' 有効/無効状態の設定:有効
            ''' </summary>
            ''' <remarks></remarks>
            Public Const ENABLE_ON As String = "On"
            ''' <summary>
            ''' 有効/無効状態の設定:無効
            ''' </summary>
            ''' <remarks></remarks>
            Public Const ENABLE_OFF As String = "Off"

            ''' <summary>
            ''' SSL状態の設定:SSLを使用しない
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_OFF As String = "Off"
            ''' <summary>
            ''' SSL状態の設定:SSLのみを使用する
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_ONLY As String = "SslOnly"
            ''' <summary>
            ''' SSL状態の設定:両方を使用する
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_BOTH As String = "SslBoth"

            ''' <summary>
            ''' ReinputPass is XmlIgnore, is not carried by Copy and is not compared by Equals. It
            ''' exists only on the instance where it was set.
            ''' </summary>
            Private myReinputPass As String = ""


            ''' <summary>
            ''' 有効無効設定を設定または取得します
            ''' </summary>
            ''' <value>有効無効設定</value>
            ''' <returns>有効無効設定</returns>
            ''' <remarks></remarks>
            Public Property Enable() As String
                Get
                    ' Enable holds ENABLE_ON or ENABLE_OFF when set through IsEnable. The raw
                    ' setter accepts any text, and IsEnable treats anything but On as disabled.
                    Return myEnable
                End Get
                Set(ByVal Value As String)
                    Me.myEnable = Value
                End Set
            End Property
            ''' <summary>
            '''  SSL設定を設定または取得します
            ''' </summary>
            ''' <value>有効無効状態：SSL_OFF, SSL_ONLY, SSL_BOTH</value>
            ''' <returns>有効無効状態：SSL_OFF, SSL_ONLY, SSL_BOTH</returns>
            ''' <remarks></remarks>
            Public Property Ssl() As String
                Get
                    ' Ssl takes one of the three SSL_ constants, but nothing checks that. No
                    ' Boolean helper covers it, and Equals compares the raw text.
                    Return mySSL
                End Get
                Set(ByVal Value As String)
                    Me.mySSL = Value
                End Set
            End Property
            ''' <summary>
            ''' 現在登録されているカウンタパスワードを設定または取得します
            ''' </summary>
            ''' <value>現在登録されているカウンタパスワード</value>
            ''' <returns>現在登録されているカウンタパスワード</returns>
            ''' <remarks></remarks>
            Public Property CurrentCounterPassword() As String
                Get
                    ' CurrentCounterPassword starts empty. Unlike CounterPassword, Equals always
                    ' compares it.
                    Return myCurrentCounterPassword
                End Get
                Set(ByVal Value As String)
                    Me.myCurrentCounterPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' カウンタパスワードを設定または取得します
            ''' </summary>
            ''' <value>カウンタパスワード</value>
            ''' <returns>カウンタパスワード</returns>
            ''' <remarks></remarks>
            Public Property CounterPassword() As String
                Get
                    ' CounterPassword only counts for Equals while IsCounterPasswordWrite is True.
                    ' Otherwise, two settings with different CounterPassword text still compare as
                    ' equal.
                    Return myCounterPassword
                End Get
                Set(ByVal Value As String)
                    Me.myCounterPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' 初期パスワードチェックを設定または取得します
            ''' </summary>
            ''' <value>初期パスワードチェック：ON, OFF</value>
            ''' <returns>初期パスワードチェック：ON, OFF</returns>
            ''' <remarks></remarks>
            Public Property InitialPasswordCheck() As String
                Get
                    ' Starts empty rather than Off. Reading IsInitialPasswordCheck rewrites an
                    ' empty or Nothing value to Off.
                    Return myInitialPasswordCheck
                End Get
                Set(ByVal Value As String)
                    Me.myInitialPasswordCheck = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' An empty body. The defaults are Enable Off, Ssl Off, the write flag False, and
                ' empty password texts.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CWebDavServerSetting オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CWebDavServerSetting
                ' The write flag is copied even though it is XmlIgnore. A copy made in memory
                ' keeps the edit mode, while a serialize-and-deserialize round trip resets it to
                ' False. ReinputPass is not copied and stays empty.
                Dim dstCWebDavServerSetting As New CWebDavServerSetting
                With dstCWebDavServerSetting
                    .Enable = Me.Enable
                    .Ssl = Me.Ssl
                    .CounterPassword = Me.CounterPassword
                    .IsCounterPasswordWrite = Me.IsCounterPasswordWrite
                    .CurrentCounterPassword = Me.CurrentCounterPassword
                    .InitialPasswordCheck = Me.InitialPasswordCheck
                End With
                Return dstCWebDavServerSetting
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CWebDavServerSetting) As Boolean
                With objInfo
                    ' VB evaluates Me.IsEnable = .IsEnable first and then compares that result
                    ' with False, so this exits when the two Boolean views differ. Because the
                    ' Boolean view is compared, Enable texts of empty and Off count as equal here,
                    ' since both read as False.
                    If Me.IsEnable = .IsEnable = False Then Return (False)
                    ' Ssl is compared with VB's = operator rather than String.Equals, and under
                    ' that operator Nothing and an empty string are equal.
                    If Me.Ssl = .Ssl = False Then Return (False)
                    If Me.IsCounterPasswordWrite = .IsCounterPasswordWrite = False Then Return (False)
                    ' At this point both write flags match, so this instance's flag alone decides
                    ' whether CounterPassword takes part. For example, with both flags False,
                    ' CounterPassword abc versus xyz still returns True.
                    If Me.IsCounterPasswordWrite = True Then
                        If Me.CounterPassword = .CounterPassword = False Then Return (False)
                    End If
                    ' These two use String.Equals. A Nothing value on this instance throws, while
                    ' a Nothing on objInfo only yields False.
                    If Me.CurrentCounterPassword.Equals(.CurrentCounterPassword) = False Then Return (False)
                    If Me.InitialPasswordCheck.Equals(.InitialPasswordCheck) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 有効無効設定を設定または取得します
            ''' </summary>
            ''' <value>True:有効 / False:無効</value>
            ''' <returns>True:有効 / False:無効</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsEnable() As Boolean
                Get
                    ' Only the exact text On, compared with VB's =, gives True. Empty, Nothing and
                    ' any other text read as False.
                    If Me.myEnable = ENABLE_ON Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myEnable = ENABLE_ON
                    Else
                        Me.myEnable = ENABLE_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' カウンタパスワード編集フラグを設定または取得します
            ''' </summary>
            ''' <value>True:書き込みモード/False:読み込みモード</value>
            ''' <returns>True:書き込みモード/False:読み込みモード</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsCounterPasswordWrite() As Boolean
                Get
                    ' This flag exists only in memory. XmlIgnore keeps it out of the XML, so a
                    ' deserialized object always starts with False.
                    Return myCounterPasswordWrite
                End Get
                Set(ByVal Value As Boolean)
                    Me.myCounterPasswordWrite = Value
                End Set
            End Property
            ''' <summary>
            ''' 初期パスワードチェックを設定または取得します
            ''' </summary>
            ''' <value>True:On  / False:Off</value>
            ''' <returns>True:On / False:Off</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsInitialPasswordCheck() As Boolean
                Get
                    ' Same write-back as the certificate checks: Nothing or an empty value becomes
                    ' Off on read, then only the exact text On gives True. Reading this on a new
                    ' object changes InitialPasswordCheck from empty to Off. As a result, Equals
                    ' against another new object that has not been read returns False.
                    If myInitialPasswordCheck Is Nothing OrElse myInitialPasswordCheck.Length() = 0 Then myInitialPasswordCheck = ENABLE_OFF
                    If myInitialPasswordCheck.Equals(ENABLE_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        myInitialPasswordCheck = ENABLE_ON
                    Else
                        myInitialPasswordCheck = ENABLE_OFF
                    End If
                End Set
            End Property

            ''' <summary>
            ''' 再入力パスワードを取得または設定します
            ''' </summary>
            ''' <value>再入力パスワード</value>
            ''' <returns>再入力パスワード</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property ReinputPass() As String
                Get
                    Return myReinputPass
                End Get
                Set(ByVal Value As String)
                    Me.myReinputPass = Value
                End Set
            End Property

        End Class

#End Region

    End Namespace

End Namespace
