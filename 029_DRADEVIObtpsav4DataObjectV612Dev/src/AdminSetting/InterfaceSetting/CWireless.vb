' Holds a wireless interface's settings: nine strings, including SSID, channel, mode, data rate,
' authentication type and timeout, plus a CWep with its key list. Copy builds a new instance,
' shares the immutable strings and takes the WEP block from CWep.Copy, which in turn copies the
' CKeyList and each CKey. Nothing mutable is therefore shared between the source and the result.
' Equals compares the nine strings in declaration order and then the WEP block, stopping at the
' first difference.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' ワイアレスクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

        ''' <summary>
        ''' Every string field starts empty and myWep starts as a new CWep, so Copy and Equals work
        ''' on an instance built with New before any setter has run.
        ''' </summary>
        Private myEnable As String = ""                         '使用可否
        Private myType As String = ""                           'タイプ
        ''' <summary>
        ''' Stored as text only. SSID comparison is case-sensitive, so "Office" and "office" are
        ''' different values to Equals.
        ''' </summary>
        Private mySsid As String = ""                           'SSID
        ''' <summary>
        ''' Channel is not parsed, so "6" and "06" compare as different values.
        ''' </summary>
        Private myChannel As String = ""                        'チャンネル
        Private myMode As String = ""                           'アクセスモード
        Private myDataRate As String = ""                       '最大データレート
        Private myAuthenticationType As String = ""             '認証種類
        Private myMacAddress As String = ""                     'MACアドレス
        Private myTimeOut As String = ""                        'タイムアウト時間
        ''' <summary>
        ''' Owned by this instance, but the Wep setter replaces it by reference, so assigning
        ''' another instance's Wep makes both share it until one of them is copied.
        ''' </summary>
        Private myWep As CWep = New CWep()                      'Wepクラス

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' タイプ
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' SSID
        ''' </summary>
        Public Property Ssid() As String
            Get
                Return Me.mySsid
            End Get
            Set(ByVal Value As String)
                Me.mySsid = Value
            End Set
        End Property

        ''' <summary>
        ''' チャンネル
        ''' </summary>
        Public Property Channel() As String
            Get
                Return Me.myChannel
            End Get
            Set(ByVal Value As String)
                Me.myChannel = Value
            End Set
        End Property

        ''' <summary>
        ''' アクセスモード
        ''' </summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大データレート
        ''' </summary>
        Public Property DataRate() As String
            Get
                Return Me.myDataRate
            End Get
            Set(ByVal Value As String)
                Me.myDataRate = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証種類
        ''' </summary>
        Public Property AuthenticationType() As String
            Get
                Return Me.myAuthenticationType
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationType = Value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Ｗｅｐ
        ''' </summary>
        Public Property Wep() As CWep
            Get
                Return Me.myWep
            End Get
            Set(ByVal Value As CWep)
                Me.myWep = Value
            End Set
        End Property

        ''' <summary>
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        ''' <returns>コピー元と同じ内容のインスタンス</returns>
        Public Function Copy() As CWireless
            'インスタンス生成
            Dim objCopy As New CWireless()

            'プロパティコピー
            With objCopy
                .Enable = Me.Enable                         '使用可否
                .Type = Me.Type                             'タイプ
                .Ssid = Me.Ssid                             'SSID
                .Channel = Me.Channel                       'チャンネル
                .Mode = Me.Mode                             'アクセスモード
                .DataRate = Me.DataRate                     '最大データレート
                .AuthenticationType = Me.AuthenticationType '認証種類
                .MacAddress = Me.MacAddress                 'MACアドレス
                .TimeOut = Me.TimeOut                       'タイムアウト時間
                ' Example: after c = w.Copy, changing c.Wep.KeyList(0).StringInfo leaves w's key
                ' unchanged, because CWep.Copy called CKeyList.Copy, which called CKey.Copy for
                ' every key.
                .Wep = Me.Wep.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            ' objInfo must not be Nothing. The nine string checks run first, so two instances that
            ' differ only in a WEP key text pass them all and return False at the last check,
            ' inside CKeyList.Equals.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.Type.Equals(.Type) Then Return False                                  'タイプ
                If Not Me.Ssid.Equals(.Ssid) Then Return False                                  'SSID
                If Not Me.Channel.Equals(.Channel) Then Return False                            'チャンネル
                If Not Me.Mode.Equals(.Mode) Then Return False                                  'アクセスモード
                If Not Me.DataRate.Equals(.DataRate) Then Return False                          '最大データレート
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then Return False      '認証種類
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False                      'MACアドレス
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False                            'タイムアウト時間
                ' Goes through CWep.Equals to CKeyList.Equals, which needs the same number of keys
                ' in the same order; the same keys listed in another order count as different.
                If Not Me.Wep.Equals(.Wep) Then Return False                                    'Ｗｅｐ
            End With
            Return True
        End Function

    End Class

End Namespace
