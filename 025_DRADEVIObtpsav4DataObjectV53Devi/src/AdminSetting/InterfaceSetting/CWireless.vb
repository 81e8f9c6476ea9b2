' Holds the wireless LAN interface settings: nine strings plus a nested CWep, serialized to XML
' under the InterfaceSetting namespace. The constructor fills every string with an empty string
' and creates a CWep, which in turn creates its own CKeyList, so a new instance can be copied and
' compared at once. Copy walks the same fields and calls CWep.Copy for the nested part. Equals
' compares them in the same order and hands the WEP part to CWep.Equals. Any new field must be
' added to the constructor, Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

#Region " CWireless (Wireless)"

    <XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> Public Class CWireless

        Private myEnable As String '(p)Wireless利用可否(Enable/Disable)
        Private myType As String '(p)Wirelessタイプ(Infrastructure/Ad-hoc)
        Private mySsid As String '(p)SSID
        Private myChannel As String '(p)チャンネル(1～14)
        Private myMode As String '(p)802.11モード(b/g)
        Private myDataRate As String '(p)データレート
        Private myAuthenticationType As String '(p)認証タイプ
        Private myMacAddress As String '(p)MACアドレス
        Private myTimeOut As String '(p)上記の設定は，装置の再起動後に有効になります。
        Private myWep As CWep '(p)Wep

        ''' <summary>
        ''' Every string starts empty, so no choice such as type, mode or channel is set until a
        ''' value is assigned.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            mySsid = ""
            myChannel = ""
            myMode = ""
            myDataRate = ""
            myAuthenticationType = ""
            myMacAddress = ""
            myTimeOut = ""
            myWep = New CWep
        End Sub

        Public Property Enable() As String '(p)Wireless利用可否(Enable/Disable)
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String '(p)Wirelessタイプ(Infrastructure/Ad-hoc)
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Ssid() As String '(p)SSID
            Get
                Return mySsid
            End Get
            Set(ByVal value As String)
                mySsid = value
            End Set
        End Property

        ''' <summary>
        ''' The property stores any string as given. The range named in the field comment is not
        ''' checked in this class.
        ''' </summary>
        Public Property Channel() As String '(p)チャンネル(1～14)
            Get
                Return myChannel
            End Get
            Set(ByVal value As String)
                myChannel = value
            End Set
        End Property

        Public Property Mode() As String '(p)802.11モード(b/g)
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property DataRate() As String '(p)データレート
            Get
                Return myDataRate
            End Get
            Set(ByVal value As String)
                myDataRate = value
            End Set
        End Property

        Public Property AuthenticationType() As String '(p)認証タイプ
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal value As String)
                myAuthenticationType = value
            End Set
        End Property

        Public Property MacAddress() As String '(p)MACアドレス
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property TimeOut() As String '(p)上記の設定は，装置の再起動後に有効になります。
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts Nothing, but Copy and Equals then throw a NullReferenceException when
        ''' they reach Wep.
        ''' </summary>
        Public Property Wep() As CWep '(p)Wep
            Get
                Return myWep
            End Get
            Set(ByVal value As CWep)
                myWep = value
            End Set
        End Property

        Public Function Copy() As CWireless
            Dim cloneInfo As New CWireless
            With cloneInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' CWep.Copy also copies its key list, so the clone shares no mutable object with
                ' this instance.
                .Wep = Me.Wep.Copy()
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Each string is compared with ordinal, case-sensitive String.Equals, and the first
        ''' mismatch returns False. objInfo must not be Nothing, and neither may any string field on
        ''' this side.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.Ssid.Equals(.Ssid)) Then Return False
                If Not (Me.Channel.Equals(.Channel)) Then Return False
                If Not (Me.Mode.Equals(.Mode)) Then Return False
                If Not (Me.DataRate.Equals(.DataRate)) Then Return False
                If Not (Me.AuthenticationType.Equals(.AuthenticationType)) Then Return False
                If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
                ' The WEP comparison runs last, only after all nine strings match, and follows
                ' CWep.Equals down into its key list.
                If Not (Me.Wep.Equals(.Wep)) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

End Namespace
