' Holds a token ring interface's settings as six strings: enable flag, type, MAC address,
' configured and current speed, and timeout. It has the same shape as CEthernet but no named value
' constants, and no value is parsed or validated. Copy makes a new instance carrying the same
' strings. Equals compares all six in declaration order with ordinal, case-sensitive String.Equals
' and stops at the first difference.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' トークンリングクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

        ''' <summary>
        ''' All fields start empty so that a fresh instance can be copied and compared; a Nothing
        ''' assigned later makes Equals throw on this side.
        ''' </summary>
        Private myEnable As String = ""                         '使用可否
        Private myType As String = ""                           'タイプ
        ''' <summary>
        ''' Kept as text exactly as given. Nothing normalizes the format, so "00-11" and "00:11"
        ''' differ, and so do values that differ only in letter case.
        ''' </summary>
        Private myMacAddress As String = ""                     'MACアドレス
        Private mySpeedConfig As String = ""                    'アクセス方法
        Private myCurrentSpeed As String = ""                   '現在のアクセス方法
        Private myTimeOut As String = ""                        'タイムアウト時間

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
        Public Function Copy() As CTokenRing
            'インスタンス生成
            Dim objCopy As New CTokenRing()

            'プロパティコピー
            With objCopy
                ' Assigning the string references is a complete copy: strings cannot change in
                ' place, so later edits to either object do not reach the other.
                .Enable = Me.Enable                         '使用可否
                .Type = Me.Type                             'タイプ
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
        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            ' objInfo must not be Nothing, or the first member access throws. Example: instances
            ' equal except for TimeOut "" against "0" pass five checks and return False at the
            ' sixth, since an empty string is not treated as zero.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False                              '使用可否
                If Not Me.Type.Equals(.Type) Then Return False                                  'タイプ
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False                      'MACアドレス
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then Return False                    'アクセス方法
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then Return False                  '現在のアクセス方法
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False                            'タイムアウト時間
            End With
            Return True
        End Function

    End Class

End Namespace
