' Groups five system box settings, each a CSystemBoxConfigurationSetting, named for revival,
' polling send, confirmation print, secret document and forced memory receive. Each setting starts
' as a new empty instance, so a fresh configuration has no Nothing members. Copy asks each setting
' for its own copy, giving a fully independent configuration. Equals checks the five settings in
' declaration order and returns False at the first one that differs.
Imports System.Xml.Serialization
Namespace Box
    ''' <summary>
    ''' ボックスコンフィグ
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")> _
    Public Class CSystemBoxConfiguration

        '''<summary>再生</summary>
        Private myRevival As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()
        '''<summary>ポーリング送信</summary>
        Private myPollingSend As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()
        '''<summary>確認印刷</summary>
        Private myConfirmationPrint As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()
        '''<summary>パスワード印刷</summary>
        Private mySecretDocument As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()
        '''<summary>強制メモリ受信</summary>
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting = New CSystemBoxConfigurationSetting()

        '''<summary>再生</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        '''<summary>ポーリング送信</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        '''<summary>確認印刷</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        '''<summary>パスワード印刷</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        '''<summary>強制メモリ受信</summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CSystemBoxConfiguration
            ' Values are copied through the properties, so a member that a caller has set to
            ' Nothing makes Copy throw when it is reached.
            Dim objInfo As New CSystemBoxConfiguration
            With objInfo
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With 'objInfo
            Return (objInfo)
        End Function

        '''<summary>
        ''' 等価比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. A member left Nothing on this side throws at once. A
            ' Nothing member on the other side is passed into the setting's Equals, whose With
            ' block then throws.
            With objInfo
                If Me.Revival.Equals(.Revival) = False Then Return (False)
                If Me.PollingSend.Equals(.PollingSend) = False Then Return (False)
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return (False)
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return (False)
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return (False)
            End With 'objInfo
            ' Reached only after all five settings have matched.
            Return (True)
        End Function
    End Class

End Namespace
