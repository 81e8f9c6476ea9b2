' Holds wireless interface settings as nine strings, among them SSID, channel, data rate,
' authentication type and MAC address, plus a composite CWep object. The constructor sets every
' string to empty and creates a new CWep. Copy assigns the strings and deep-copies the CWep
' through CWep.Copy, which in turn clones its key list. Equals checks the nine strings in
' declaration order with exact comparison, then delegates to CWep.Equals, so the result covers the
' whole nested key list.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.Wireless設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

        '''<summary>使用設定</summary>
        Private myEnable As String
        '''<summary>タイプ</summary>
        Private myType As String
        '''<summary>SSID</summary>
        Private mySsid As String
        '''<summary>チャンネル</summary>
        Private myChannel As String
        '''<summary>通信モード</summary>
        Private myMode As String
        '''<summary>通信速度</summary>
        Private myDataRate As String
        '''<summary>認証方式</summary>
        Private myAuthenticationType As String
        '''<summary>MACアドレス</summary>
        Private myMacAddress As String
        '''<summary>タイムアウト</summary>
        Private myTimeOut As String
        ' Composite.
        '''<summary>WEP暗号</summary>
        Private myWep As CWep

        '''<summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        '''<summary>タイプ</summary>
        Public Property Type() As String
            Set(ByVal Value As String)
                myType = Value
            End Set
            Get
                Return myType
            End Get
        End Property
        '''<summary>SSID</summary>
        Public Property Ssid() As String
            Set(ByVal Value As String)
                ' The SSID is stored as given. Equals compares it ordinally, so values that differ
                ' only in letter case or trailing spaces are treated as different.
                mySsid = Value
            End Set
            Get
                Return mySsid
            End Get
        End Property
        '''<summary>チャンネル</summary>
        Public Property Channel() As String
            Set(ByVal Value As String)
                myChannel = Value
            End Set
            Get
                Return myChannel
            End Get
        End Property
        '''<summary>通信モード</summary>
        Public Property Mode() As String
            Set(ByVal Value As String)
                myMode = Value
            End Set
            Get
                Return myMode
            End Get
        End Property
        '''<summary>通信速度</summary>
        Public Property DataRate() As String
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
            Get
                Return myDataRate
            End Get
        End Property
        '''<summary>認証方式</summary>
        Public Property AuthenticationType() As String
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
            Get
                Return myAuthenticationType
            End Get
        End Property
        '''<summary>MACアドレス</summary>
        Public Property MacAddress() As String
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
            Get
                Return myMacAddress
            End Get
        End Property
        '''<summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property
        '''<summary>WEP暗号</summary>
        Public Property Wep() As CWep
            Set(ByVal Value As CWep)
                myWep = Value
            End Set
            Get
                Return myWep
            End Get
        End Property
        ''' <summary>
        ''' Every string starts empty rather than Nothing, because Equals calls String.Equals on
        ''' each field of Me.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myType = ""
            Me.mySsid = ""
            Me.myChannel = ""
            Me.myMode = ""
            Me.myDataRate = ""
            Me.myAuthenticationType = ""
            Me.myMacAddress = ""
            Me.myTimeOut = ""

            ' A CWep is created here because Copy and Equals call methods on Wep without a Nothing
            ' check.
            Me.myWep = New CWep
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CWireless
            ' The string fields are immutable, so assigning them is enough; only the Wep composite
            ' needs its own deep copy.
            Dim obj As New CWireless
            With obj
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut

                ' CWep.Copy also copies its CKeyList key by key, so the new object shares no Wep
                ' or key instances with this one.
                .Wep = Wep.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
            ' objInfo must be non-Nothing, and so must every string field on Me. A Nothing field
            ' on objInfo only makes the result False.
            With objInfo
                ' Each check is ordinal and case-sensitive and returns at the first mismatch; for
                ' example Channel "1" against "01" fails here before Wep is examined.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Ssid.Equals(.Ssid) = False Then Return False
                If Me.Channel.Equals(.Channel) = False Then Return False
                If Me.Mode.Equals(.Mode) = False Then Return False
                If Me.DataRate.Equals(.DataRate) = False Then Return False
                If Me.AuthenticationType.Equals(.AuthenticationType) = False Then Return False
                If Me.MacAddress.Equals(.MacAddress) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False

                ' The cheaper string checks run first, so CWep.Equals and its per-key loop run
                ' only when every scalar field already matches.
                If Me.Wep.Equals(.Wep) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
