' Groups five CSystemBoxConfigurationSetting objects, one for each system box kind named by the
' properties, for XML serialization. New creates all five, and Copy deep-copies each one through
' CSystemBoxConfigurationSetting.Copy. Equals compares them in declaration order, stopping at the
' first difference. A new member needs matching lines in New, Copy and Equals, or copies will miss
' it and comparisons will ignore it.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV55.Device.Box")> Public Class CSystemBoxConfiguration
#Region "Field"
        ''' <summary>
        ''' New and Copy give each field its own instance. The setters store whatever reference they
        ''' are given, so callers can make two fields share one object.
        ''' </summary>
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting
#End Region

#Region "Properties"
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' All five members must stay non-null, because Copy and Equals dereference them without
        ''' checks.
        ''' </summary>
        Public Sub New()
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub

        Public Function Copy() As CSystemBoxConfiguration
            Dim retObj As New CSystemBoxConfiguration
            With retObj
                ' This is a deep copy, so changing a setting on the result leaves this object
                ' unchanged.
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                ' The order is Revival, PollingSend, ConfirmationPrint, SecretDocument,
                ' ForceMemoryReceive. A Nothing objInfo raises NullReferenceException.
                If Not (Me.Revival.Equals(.Revival)) Then Return False
                If Not (Me.PollingSend.Equals(.PollingSend)) Then Return False
                If Not (Me.ConfirmationPrint.Equals(.ConfirmationPrint)) Then Return False
                If Not (Me.SecretDocument.Equals(.SecretDocument)) Then Return False
                If Not (Me.ForceMemoryReceive.Equals(.ForceMemoryReceive)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
