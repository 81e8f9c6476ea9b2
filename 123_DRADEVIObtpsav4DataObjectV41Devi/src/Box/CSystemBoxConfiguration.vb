' Groups five independent settings for system boxes, each held in its own
' CSystemBoxConfigurationSetting with an enable flag, a use count and a maximum count stored as
' text. Copy and Equals do no work of their own. They walk the five parts in the same fixed order
' and hand each one to the setting's Copy or Equals. Every part is created along with the object,
' so a new configuration can be copied or compared at once. Both methods expect all five parts to
' be non-null.
Namespace Box
    ''' <summary>
    ''' システムＢＯＸコンフィグレーション
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' Each field is a separate instance rather than one shared object, so changing one
        ''' document type's setting leaves the others untouched.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting                '再生ドキュメント
        Private myPollingSend As New CSystemBoxConfigurationSetting            'ポーリング送受信親展
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting      '部数確認受信ドキュメント
        Private mySecretDocument As New CSystemBoxConfigurationSetting         'セキュリティドキュメント
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting     '強制メモリ受信ドキュメント

        ''' <summary>再生ドキュメント</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        ''' <summary>ポーリング送受信親展</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        ''' <summary>部数確認受信ドキュメント</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        ''' <summary>セキュリティドキュメント</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        ''' <summary>強制メモリ受信ドキュメント</summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製する
        ''' </summary>
        ''' <returns>複製したコンフィグレーションを格納するシステムＢＯＸコンフィグレーション</returns>
        Public Overloads Function Copy() As CSystemBoxConfiguration
            ' The constructor already creates five default settings, and each is replaced below by
            ' a copy of the source's setting.
            Dim ret As New CSystemBoxConfiguration

            With ret
                ' Each copy is a new CSystemBoxConfigurationSetting holding the same three
                ' strings, so editing the clone's settings never changes this instance.
                .Revival = Me.Revival.Copy()                             '再生ドキュメント
                .PollingSend = Me.PollingSend.Copy()                     'ポーリング送受信親展
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()         '部数確認受信ドキュメント
                .SecretDocument = Me.SecretDocument.Copy()               'セキュリティドキュメント
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()       '強制メモリ受信ドキュメント
            End With

            Return ret
        End Function

        ''' <summary>
        ''' データを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>データが等しい場合、true</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. The first part that differs ends the check. For
            ' example, if only ForceMemoryReceive differs, the four earlier parts are all compared
            ' before False is returned.
            With objInfo
                If Me.Revival.Equals(.Revival) = False Then Return False                                        '再生ドキュメント
                If Me.PollingSend.Equals(.PollingSend) = False Then Return False                                'ポーリング送受信親展
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False                    '部数確認受信ドキュメント
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return False                          'セキュリティドキュメント
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False                  '強制メモリ受信ドキュメント
            End With

            Return True
        End Function

    End Class
End Namespace
