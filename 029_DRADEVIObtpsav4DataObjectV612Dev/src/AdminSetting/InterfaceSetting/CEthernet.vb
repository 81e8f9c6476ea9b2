' Holds an Ethernet interface's settings as six strings: enable flag, type, MAC address,
' configured and current speed, and timeout. Every value is kept and serialized as text and
' nothing is parsed, so a timeout of "30" against "030" counts as a difference. Copy gives a new
' instance with the same strings. Equals compares the six in declaration order with ordinal,
' case-sensitive String.Equals and returns at the first difference.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' イーサネットクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>
        ''' All six fields start as empty strings, so Copy and Equals work on an instance where no
        ''' setter has run. A field set to Nothing makes Equals throw when this instance is the
        ''' caller.
        ''' </summary>
        Private myEnable As String = ""                         '使用可否
        Private myType As String = ""                           'イーサネットタイプ種類
        Private myMacAddress As String = ""                     'MACアドレス
        Private mySpeedConfig As String = ""                    'アクセス方法
        Private myCurrentSpeed As String = ""                   '現在のアクセス方法
        Private myTimeOut As String = ""                        'タイムアウト時間

        ''' <summary>
        ''' Named values for Type. The class never reads them, so a Type outside this list is
        ''' accepted and compared like any other string.
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        ''' <summary>
        ''' Named speed values that this class does not reference. SpeedConfig and CurrentSpeed take
        ''' any string, and Equals treats "autoconfig" and "AutoConfig" as different.
        ''' </summary>
        Public Const SpeedType_AutoConfig As String = "AutoConfig"
        Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
        Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
        Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
        Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
        Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
        Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
        Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"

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
        ''' イーサネットタイプ種類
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
        ''' アクセス方法
        ''' </summary>
        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在のアクセス方法
        ''' </summary>
        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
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
        ''' Ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        ''' <returns>コピー元と同じ内容のインスタンス</returns>
        Public Function Copy() As CEthernet
            'インスタンス生成
            Dim objCopy As New CEthernet()

            'プロパティコピー
            With objCopy
                ' Plain assignment is a full copy here because every member is an immutable
                ' string; changing a property on the copy replaces its reference and leaves this
                ' instance unchanged.
                .Enable = Me.Enable                         '使用可否
                .Type = Me.Type                             'イーサネットタイプ
                .MacAddress = Me.MacAddress                 'MACアドレス
                .SpeedConfig = Me.SpeedConfig               'アクセス方法
                .CurrentSpeed = Me.CurrentSpeed             '現在のアクセス方法
                .TimeOut = Me.TimeOut                       'タイムアウト時間
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CEthernet) As Boolean
            ' objInfo must not be Nothing. Example: two adapters that differ only in CurrentSpeed
            ' pass the first four checks and return False at the fifth, so a CurrentSpeed
            ' difference alone makes them unequal even when SpeedConfig matches.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.Type.Equals(.Type) Then Return False                                  'イーサネットタイプ
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False                      'MACアドレス
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False                    'アクセス方法
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False                  '現在のアクセス方法
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False                            'タイムアウト時間
            End With
            Return True
        End Function
    End Class

End Namespace
