' Groups five per-feature document settings for system boxes: revival, polling send, confirmation
' print, secret document and forced memory receive. Each slot is a CSystemBoxConfigurationSetting
' created with the object. Copy calls Copy on every slot to build a separate instance. Equals
' compares the slots in declaration order and returns False at the first slot whose settings
' differ. CBoxConfigurationInfo holds one of these next to the box-count settings.
Namespace Box
''' <summary>
''' SystemBoxConfigurationに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CSystemBoxConfiguration
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myRevival As New CSystemBoxConfigurationSetting
    ''' <summary>
    ''' Each of the five slots gets its own setting object, so changing one feature's settings does
    ''' not affect another unless a setter assigns the same object to two slots.
    ''' </summary>
    Private myPollingSend As New CSystemBoxConfigurationSetting
    Private myConfirmationPrint As New CSystemBoxConfigurationSetting
    Private mySecretDocument As New CSystemBoxConfigurationSetting
    Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

    Public Property Revival() As CSystemBoxConfigurationSetting
        Get
            Return myRevival
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myRevival = Value
        End Set
    End Property

    Public Property PollingSend() As CSystemBoxConfigurationSetting
        Get
            Return myPollingSend
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myPollingSend = Value
        End Set
    End Property

    Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
        Get
            Return myConfirmationPrint
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myConfirmationPrint = Value
        End Set
    End Property

    Public Property SecretDocument() As CSystemBoxConfigurationSetting
        Get
            Return mySecretDocument
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            mySecretDocument = Value
        End Set
    End Property

    Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
        Get
            Return myForceMemoryReceive
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myForceMemoryReceive = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CSystemBoxConfiguration
        Dim objInfo As New CSystemBoxConfiguration
        With objInfo
            ' Every slot is copied separately. CSystemBoxConfigurationSetting.Copy returns a new
            ' object, so the copy and the original share no settings.
            .Revival = Me.Revival.Copy()
            .PollingSend = Me.PollingSend.Copy()
            .ConfirmationPrint = Me.ConfirmationPrint.Copy()
            .SecretDocument = Me.SecretDocument.Copy()
            .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
        ' The argument must not be Nothing. Comparison goes slot by slot using each setting's
        ' field-wise Equals. For example, two configurations that differ only in
        ' SecretDocument.Enable fail at the fourth check.
        With objInfo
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
