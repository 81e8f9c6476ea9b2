' Stores the settings of a wireless LAN interface, namely nine strings plus a nested WEP block,
' laid out for XmlSerializer under a fixed XML namespace. The parameterless constructor creates
' the WEP block. Copy clones every string and hands the nested block to CWep.Copy. The typed
' Equals walks the same ten members in the same order and returns False on the first mismatch. No
' value is parsed or validated: channel, data rate, MAC address and timeout stay text exactly as
' set, and every string starts as "".
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' [Wireless]インターフェース設定情報
    ''' </summary>
    ''' <remarks>[Wireless]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region "Define"
        ''' <summary>Wep</summary>
        Private myWep As CWep
#End Region

#Region "Property"
        ''' <summary>WLAN有効状態を設定</summary>
        Private myEnable As String = ""
        ''' <summary>無線LANインターフェースタイプを設定</summary>
        Private myType As String = ""
        ''' <summary>SSIDを設定</summary>
        Private mySsid As String = ""
        ''' <summary>チャンネル(Hz)を設定</summary>
        Private myChannel As String = ""
        ''' <summary>モードを設定</summary>
        Private myMode As String = ""
        ''' <summary>データレートを設定</summary>
        Private myDataRate As String = ""
        ''' <summary>認証方式を設定</summary>
        Private myAuthenticationType As String = ""
        ''' <summary>MACアドレスを設定</summary>
        Private myMacAddress As String = ""
        ''' <summary>タイムアウトを設定</summary>
        Private myTimeOut As String = ""
#End Region

#Region "Constructor"
        Public Sub New()
            ' Each instance starts with its own CWep, so Copy and Equals can call Wep members
            ' without a check; that stays true only while nobody assigns Nothing to the Wep
            ' property.
            myWep = New CWep()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Returns a new instance whose strings equal this one's. Its Wep is produced by CWep.Copy,
        ''' so neither the WEP block nor, through it, the key list is shared by reference.
        ''' </summary>
        Public Function Copy() As CWireless
            Dim newObj As New CWireless
            With newObj
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' Wep is the only reference member here. Going through CWep.Copy instead of
                ' assigning Me.Wep is what keeps the copy detached from this instance.
                .Wep = Me.Wep.Copy()
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Declared Overloads, not Overrides, so it runs only when the argument is typed as
        ''' CWireless; a call through an Object reference falls back to the inherited reference
        ''' comparison. objInfo must not be Nothing, because the With block reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
            With objInfo
                ' Each string test is ordinal and case-sensitive. Example: Enable "True" here and
                ' "true" on objInfo returns False at this line, and none of the later fields are
                ' examined.
                If Not Enable.Equals(.Enable) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not Ssid.Equals(.Ssid) Then Return False
                ' Channel is compared as text, not as a number, so "1" and "01" count as different
                ' channels.
                If Not Channel.Equals(.Channel) Then Return False
                If Not Mode.Equals(.Mode) Then Return False
                If Not DataRate.Equals(.DataRate) Then Return False
                If Not AuthenticationType.Equals(.AuthenticationType) Then Return False
                ' The MAC address is compared as raw text, so the same address written with dashes
                ' on one side and colons on the other compares unequal.
                If Not MacAddress.Equals(.MacAddress) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                ' Delegates to CWep.Equals, which compares the WEP enable text, the key selector
                ' and then the key lists.
                If Not Wep.Equals(.Wep) Then Return False
            End With
            ' Reached only when all ten comparisons above have matched.
            Equals = True
        End Function
#End Region

#Region "Property"
        ''' <summary>無線LANインターフェース有効状態を設定</summary>
        ''' <value>無線LANインターフェース有効状態</value>
        ''' <returns>無線LANインターフェース有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>無線LANインターフェースタイプを設定</summary>
        ''' <value>無線LANインターフェースタイプ</value>
        ''' <returns>無線LANインターフェースタイプ</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>SSID設定</summary>
        ''' <value>SSID名称</value>
        ''' <returns>SSID名称を設定</returns>
        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal Value As String)
                mySsid = Value
            End Set
        End Property

        ''' <summary>チャンネル(Hz)を設定</summary>
        ''' <value>チャンネル(Hz)</value>
        ''' <returns>チャンネル(Hz)</returns>
        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal Value As String)
                ' Stored exactly as given, with no unit conversion or range check; any
                ' interpretation of the text is left to the code that reads it.
                myChannel = Value
            End Set
        End Property

        ''' <summary>モードを設定</summary>
        ''' <value>モード</value>
        ''' <returns>モード</returns>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        ''' <summary>データレートを設定</summary>
        ''' <value>データレート</value>
        ''' <returns>データレート</returns>
        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
        End Property

        ''' <summary>認証方式を設定</summary>
        ''' <value>認証方式</value>
        ''' <returns>認証方式</returns>
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property

        ''' <summary>MACアドレスを設定</summary>
        ''' <value>MACアドレス</value>
        ''' <returns>MACアドレス</returns>
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>タイムアウトを設定</summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>WEP認証関連を設定</summary>
        ''' <value>WEP認証関連</value>
        ''' <returns>WEP認証関連</returns>
        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal Value As CWep)
                ' Replaces the nested block by reference, so the caller and this instance share
                ' the same CWep afterwards; Copy is the way to get an independent one.
                myWep = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
