' Groups the settings for five system boxes: revival, polling send, confirmation print, secret
' document and forced memory receive, each held as its own CSystemBoxConfigurationSetting. Every
' field starts as a new setting object, so a freshly constructed instance can be copied or
' compared without null checks. Copy builds a new configuration and gives each of the five the
' Copy of the matching setting. Equals compares the five in the same fixed order and returns False
' at the first setting that differs. The setters take any value, including Nothing, and a Nothing
' setting makes Copy or Equals throw when they reach it.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Box
Imports DRADEVIO.BT.PSA.PSLibrary

Namespace Box
    ''' <summary>
    ''' システムボックス設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' These initializers run on every construction, including the empty constructor that
        ''' XmlSerializer uses when reading, so each setting is non-Nothing until a setter replaces
        ''' it.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        ''' <summary>再製文書</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>ポーリング送信文書</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>確認印刷文書</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>機密文書</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>強制メモリ受信文書</summary>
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
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfiguration
            ' The new object's initializer settings are replaced one by one with new copies, so
            ' the result shares no setting object with Me.
            Dim retObj As New CSystemBoxConfiguration
            With retObj
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容同値比較
        ''' </summary>
        ''' <returns>true:値が同じ, false:異なる値が存在する</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because the first .Revival access would throw. For
                ' example, two configurations that differ only in ForceMemoryReceive pass four
                ' checks and fail on the last.
                If Me.Revival.Equals(.Revival) = False Then Return False
                If Me.PollingSend.Equals(.PollingSend) = False Then Return False
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return False
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
