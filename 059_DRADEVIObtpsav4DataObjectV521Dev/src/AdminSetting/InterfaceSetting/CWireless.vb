' Holds the settings and status of a wireless network interface for XML serialization: nine
' strings (enable flag, 802.11 type, SSID, channel, mode, data rate, authentication type, hardware
' address and timeout) plus a nested CWep holding the encryption keys. Copy assigns the nine
' strings and calls CWep.Copy, which in turn copies the key list through CKeyList.Copy and
' CKey.Copy, so a copied interface shares no nested object with the source. Equals compares the
' nine strings in declaration order with ordinal, case-sensitive equality, then the nested CWep,
' and returns False at the first mismatch. It needs a non-Nothing argument and non-Nothing fields;
' the strings start empty and Wep starts as a new CWep.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region "メンバー変数"
        'Enable
        Private myEnable As String = ""

        'IEEE 802.11タイプ
        Private myType As String = ""

        'SSID
        Private mySsid As String = ""

        '周波数チャネル
        Private myChannel As String = ""

        'モード
        Private myMode As String = ""

        'データレート
        Private myDataRate As String = ""

        '認証方式
        Private myAuthenticationType As String = ""

        'MACアドレス
        Private myMacAddress As String = ""

        'タイムアウト
        Private myTimeOut As String = ""

        'Wep設定
        Private myWep As New CWep
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        Public Property Enable() As String
            Get
                ' Enable is text; "True" and "true" differ for Equals.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' IEEE 802.11タイプ
        ''' </summary>
        ''' <value>IEEE 802.11タイプ</value>
        ''' <returns>IEEE 802.11タイプ</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' Type is free text; no list of 802.11 variants is enforced.
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' SSID
        ''' </summary>
        ''' <value>SSID</value>
        ''' <returns>SSID</returns>
        Public Property Ssid() As String
            Get
                ' SSID comparison is case-sensitive, so network names that differ only in case
                ' make two settings unequal.
                Return mySsid
            End Get
            Set(ByVal Value As String)
                mySsid = Value
            End Set
        End Property

        ''' <summary>
        ''' 周波数チャネル
        ''' </summary>
        ''' <value>周波数チャネル</value>
        ''' <returns>周波数チャネル</returns>
        Public Property Channel() As String
            Get
                ' Channel is a string, so "6" and "06" compare unequal.
                Return myChannel
            End Get
            Set(ByVal Value As String)
                myChannel = Value
            End Set
        End Property

        ''' <summary>
        ''' モード
        ''' </summary>
        ''' <value>モード</value>
        ''' <returns>モード</returns>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                ' Mode is stored unchecked.
                myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' データレート
        ''' </summary>
        ''' <value>データレート</value>
        ''' <returns>データレート</returns>
        Public Property DataRate() As String
            Get
                ' Data rate is kept as text and is not parsed.
                Return myDataRate
            End Get
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <value>認証方式</value>
        ''' <returns>認証方式</returns>
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                ' Authentication type is free text; nothing here checks it against Wep.Enable.
                myAuthenticationType = Value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        ''' <value>MACアドレス</value>
        ''' <returns>MACアドレス</returns>
        Public Property MacAddress() As String
            Get
                ' The address is compared exactly as stored, including separators and letter case.
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                ' Timeout text is compared literally.
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Wep設定
        ''' </summary>
        ''' <value>Wep設定</value>
        ''' <returns>Wep設定</returns>
        Public Property Wep() As CWep
            Get
                ' Returns the held CWep, so changes made through it alter this interface's Copy
                ' and Equals results.
                Return myWep
            End Get
            Set(ByVal Value As CWep)
                ' Nothing is accepted, but Copy and Equals then throw when they call into Wep.
                myWep = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値を設定(必要なし)
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWireless
            'あたらしいインスタンスの生成
            Dim objNew As New CWireless

            'メンバー変数をコピー
            With objNew
                'Enable
                .Enable = Me.Enable
                'IEEE 802.11タイプ
                .Type = Me.Type
                'SSID
                .Ssid = Me.Ssid
                '周波数チャネル
                .Channel = Me.Channel
                'モード
                .Mode = Me.Mode
                'データレート
                .DataRate = Me.DataRate
                '認証方式
                .AuthenticationType = Me.AuthenticationType
                'MACアドレス
                .MacAddress = Me.MacAddress
                'タイムアウト
                .TimeOut = Me.TimeOut
                'Wep設定
                .Wep = Me.Wep.Copy()
            End With

            'インスタンスを返す
            Return objNew
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    ' An argument of Nothing throws here at the first member access.
                    Return False
                End If
                'IEEE 802.11タイプ
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                'SSID
                If Not Me.Ssid.Equals(.Ssid) Then
                    Return False
                End If
                '周波数チャネル
                If Not Me.Channel.Equals(.Channel) Then
                    Return False
                End If
                'モード
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                'データレート
                If Not Me.DataRate.Equals(.DataRate) Then
                    Return False
                End If
                '認証方式
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then
                    Return False
                End If
                'MACアドレス
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                'タイムアウト
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                'Wep設定
                If Not Me.Wep.Equals(.Wep) Then
                    ' Resolves to CWep.Equals, which compares its enable flag, key in use and key
                    ' list, so a difference in one key's text fails here.
                    Return False
                End If
            End With

            ' Reached only when all nine strings and the encryption settings matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
