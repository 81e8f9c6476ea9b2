' Groups five document settings, Revival, PollingSend, ConfirmationPrint, SecretDocument and
' ForceMemoryReceive, each a CSystemBoxConfigurationSetting created with the instance. Copy builds
' a new object and swaps in each setting's Copy, which carries three strings, so the result shares
' no setting objects with the source. Equals checks the five settings in declaration order and
' returns False at the first one that differs.
Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CSystemBoxConfiguration
    ''' <summary>
    ''' Each setting starts as a new instance, so Copy and Equals can dereference it unless a setter
    ''' later assigns Nothing.
    ''' </summary>
    Private myRevival As New CSystemBoxConfigurationSetting
    Public Property Revival() As CSystemBoxConfigurationSetting
        Get
            Return myRevival
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myRevival = Value
        End Set
    End Property

    Private myPollingSend As New CSystemBoxConfigurationSetting
    Public Property PollingSend() As CSystemBoxConfigurationSetting
        Get
            Return myPollingSend
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myPollingSend = Value
        End Set
    End Property

    Private myConfirmationPrint As New CSystemBoxConfigurationSetting
    Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
        Get
            Return myConfirmationPrint
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myConfirmationPrint = Value
        End Set
    End Property

    Private mySecretDocument As New CSystemBoxConfigurationSetting
    Public Property SecretDocument() As CSystemBoxConfigurationSetting
        Get
            Return mySecretDocument
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            mySecretDocument = Value
        End Set
    End Property

    Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
    Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
        Get
            Return myForceMemoryReceive
        End Get
        Set(ByVal Value As CSystemBoxConfigurationSetting)
            myForceMemoryReceive = Value
        End Set
    End Property


    Public Sub New()

    End Sub

    Public Function Copy() As CSystemBoxConfiguration
        Dim obj As New CSystemBoxConfiguration
        With obj
            ' The new object's default settings are replaced rather than filled in. A property
            ' added to the class has to be copied here and compared in Equals too, or copies and
            ' comparisons will ignore it.
            .Revival = Me.Revival.Copy
            .PollingSend = Me.PollingSend.Copy
            .ConfirmationPrint = Me.ConfirmationPrint.Copy
            .SecretDocument = Me.SecretDocument.Copy
            .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

        ' objInfo must be non-Nothing, and all three strings of every setting must match for the
        ' result to be True.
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
