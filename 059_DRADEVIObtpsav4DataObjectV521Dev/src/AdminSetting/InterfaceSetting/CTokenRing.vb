' Holds the settings and status of a token ring interface as six strings for XML serialization:
' enable flag, type, hardware address, configured speed, current speed and timeout. Unlike
' CEthernet it declares no constants, so no allowed values are listed for Type or SpeedConfig.
' Copy assigns the six strings to a new instance, and Equals compares them in order with ordinal,
' case-sensitive equality, stopping at the first mismatch. Both objects and their fields must be
' non-Nothing; the fields start as empty strings.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

#Region "メンバー変数"
        'Enable
        Private myEnable As String = ""

        'Tokenring Type
        Private myType As String = ""

        'MACアドレス
        Private myMacAddress As String = ""

        '速度設定
        Private mySpeedConfig As String = ""

        '現在の速度
        Private myCurrentSpeed As String = ""

        'タイムアウト
        Private myTimeOut As String = ""
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        Public Property Enable() As String
            Get
                ' Enable is text; Equals treats "True" and "true" as different.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Tokenring Type
        ''' </summary>
        ''' <value>Tokenring Type</value>
        ''' <returns>Tokenring Type</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' Any string is accepted, including Nothing, which would make Equals on this
                ' instance throw.
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        ''' <value>MACアドレス</value>
        ''' <returns>MACアドレス</returns>
        Public Property MacAddress() As String
            Get
                ' The address is compared exactly as stored, so separators and letter case both
                ' matter.
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' 速度設定
        ''' </summary>
        ''' <value>速度設定</value>
        ''' <returns>速度設定</returns>
        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                ' No set of allowed speed settings is enforced here.
                mySpeedConfig = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在の速度
        ''' </summary>
        ''' <value>現在の速度</value>
        ''' <returns>現在の速度</returns>
        Public Property CurrentSpeed() As String
            Get
                ' Current speed takes part in Equals, so two interfaces with the same configured
                ' speed but different reported speeds are unequal.
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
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
                ' Timeout text is compared literally, not parsed.
                myTimeOut = Value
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
        Public Function Copy() As CTokenRing
            'あたらしいインスタンスの生成
            Dim objNew As New CTokenRing

            'メンバー変数をコピー
            With objNew
                'Enable
                .Enable = Me.Enable
                'タイプ
                .Type = Me.Type
                'MACアドレス
                .MacAddress = Me.MacAddress
                '速度設定
                .SpeedConfig = Me.SpeedConfig
                '現在の速度
                .CurrentSpeed = Me.CurrentSpeed
                'タイムアウト
                .TimeOut = Me.TimeOut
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
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    ' An argument of Nothing throws here at the first member access.
                    Return False
                End If
                'タイプ
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                'MACアドレス
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                '速度設定
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then
                    Return False
                End If
                '現在の速度
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
                    Return False
                End If
                'タイムアウト
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            ' Reached when all six strings matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
