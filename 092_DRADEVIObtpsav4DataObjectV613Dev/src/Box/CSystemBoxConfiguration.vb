' Groups five box-configuration entries, each a CSystemBoxConfigurationSetting, under one
' XML-serializable object in the DataObjectV613.Device.Box namespace. Each backing field starts as
' a new setting. A freshly constructed object therefore has no Nothing members unless a setter is
' handed Nothing, and so does one the XmlSerializer builds through the parameterless constructor.
' Copy and Equals both walk the same five members in the same order and hand off to the setting's
' own Copy and Equals. A member added here must be added to both methods to take part in copying
' and comparison.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' CSystemBoxConfiguration の概要の説明です
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' 復帰
        ''' </summary>
        ''' <remarks></remarks>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' The setter stores the reference it is given without copying it, so the caller and this
        ''' object share that setting afterwards; call Copy first when the two must stay
        ''' independent.
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
            Get
                Return myRevival
            End Get
        End Property

        ''' <summary>
        ''' ポーリング送信
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
            Get
                Return myPollingSend
            End Get
        End Property

        ''' <summary>
        ''' 確認印字   ※本来は、ScanMode にすべきだろうけど・・・、WebAPIで此の名前ですので
        ''' </summary>
        ''' <remarks></remarks>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
            Get
                Return myConfirmationPrint
            End Get
        End Property

        ''' <summary>
        ''' 機密文書
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
            Get
                Return mySecretDocument
            End Get
        End Property

        ''' <summary>
        ''' 強制メモリ受信
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
            Get
                Return myForceMemoryReceive
            End Get
        End Property

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>ディープコピー</returns>
        ''' <remarks>ディープコピー</remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' Each member is replaced by its own Copy rather than assigned directly, so the result
            ' shares no setting instance with Me; a member that was set to Nothing makes its Copy
            ' call throw.
            Dim _copy As New CSystemBoxConfiguration
            _copy.Revival = Me.Revival.Copy
            _copy.PollingSend = Me.PollingSend.Copy
            _copy.ConfirmationPrint = Me.ConfirmationPrint.Copy
            _copy.SecretDocument = Me.SecretDocument.Copy
            _copy.ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            Return _copy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing, since its members are read directly. The checks return
            ' False at the first differing member, Revival first and ForceMemoryReceive last, and
            ' True only when all five settings matched.
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then Return False
                If Not Me.PollingSend.Equals(.PollingSend) Then Return False
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then Return False
                If Not Me.SecretDocument.Equals(.SecretDocument) Then Return False
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
