' Groups five settings of one type, each a CSystemBoxConfigurationSetting. Field initializers
' create all five, so a new instance has none set to Nothing. Copy rebuilds each setting through
' that setting's own Copy. Equals checks the settings one after another and returns False at the
' first difference, so both methods need every setting present.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
Public Class CSystemBoxConfiguration
    ''' <summary>
    ''' Each setting gets its own instance. If one object were assigned to two properties, the two
    ''' would change together, and Copy would turn them into two separate objects.
    ''' </summary>
    Private myRevival As New CSystemBoxConfigurationSetting()
    Private myPollingSend As New CSystemBoxConfigurationSetting()
    Private myConfirmationPrint As New CSystemBoxConfigurationSetting()
    Private mySecretDocument As New CSystemBoxConfigurationSetting()
    Private myForceMemoryReceive As New CSystemBoxConfigurationSetting()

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
    ''' Parameterless constructor, as XmlSerializer needs; all state comes from the field
    ''' initializers.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Function Copy() As CSystemBoxConfiguration
        Dim tmpCopy As CSystemBoxConfiguration = New CSystemBoxConfiguration()

        With tmpCopy
            ' Each property receives a fresh clone, so the copy shares no setting object with the
            ' original. A property set to Nothing makes this throw.
            .Revival = Me.Revival.Copy()
            .PollingSend = Me.PollingSend.Copy()
            .ConfirmationPrint = Me.ConfirmationPrint.Copy()
            .SecretDocument = Me.SecretDocument.Copy()
            .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' Compares by value through CSystemBoxConfigurationSetting.Equals, in declaration order. A
    ''' Nothing objInfo, or a Nothing setting on either side, throws NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
        With objInfo

            If Not Me.Revival.Equals(.Revival) Then
                Return False
            End If

            If Not Me.PollingSend.Equals(.PollingSend) Then
                Return False
            End If

            If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then
                Return False
            End If

            If Not Me.SecretDocument.Equals(.SecretDocument) Then
                Return False
            End If

            If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
