' Groups five CSystemBoxConfigurationSetting blocks of the same shape: an enable value, a document
' count and a maximum count, all held as text. The constructor creates every block, and Copy
' clones each one through CSystemBoxConfigurationSetting.Copy. Equals walks the blocks in
' declaration order with that type's field-wise Equals and stops at the first mismatch. Nothing is
' shared between blocks, so each can be set or compared on its own.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CSystemBoxConfiguration
#Region " Field "
        ''' <summary>
        ''' Each block belongs to this object alone. Copy gives the clone new blocks, so editing a
        ''' block on one side does not touch the other.
        ''' </summary>
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting
#End Region

#Region " Properties "
        Public Property Revival() As CSystemBoxConfigurationSetting
            Set(value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
            Get
                Return myRevival
            End Get
        End Property
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Set(value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
            Get
                Return myPollingSend
            End Get
        End Property
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Set(value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
            Get
                Return myConfirmationPrint
            End Get
        End Property
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Set(value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
            Get
                Return mySecretDocument
            End Get
        End Property
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Set(value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
            Get
                Return myForceMemoryReceive
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' All five blocks start non-Nothing so that Copy and Equals can call into them. A property
        ''' set to Nothing makes Copy throw, and makes Equals throw once it reaches that block.
        ''' </summary>
        Public Sub New()
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub
#End Region

#Region " CopyFrom "
        ''' <summary>
        ''' Each block is cloned through CSystemBoxConfigurationSetting.Copy, which builds a new
        ''' instance, so the result shares no block with this one.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            Dim objInfo As New CSystemBoxConfiguration
            With objInfo
                .Revival = Revival.Copy()
                .PollingSend = PollingSend.Copy()
                .ConfirmationPrint = ConfirmationPrint.Copy()
                .SecretDocument = SecretDocument.Copy()
                .ForceMemoryReceive = ForceMemoryReceive.Copy()
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. Blocks are compared in declaration order and the first
        ''' mismatch returns False. Example: if only SecretDocument's MaxNumberOfDocument differs
        ''' ("10" against "20"), the first three checks pass and the fourth returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            With objInfo
                If Not Revival.Equals(.Revival) Then
                    Return False
                End If

                If Not PollingSend.Equals(.PollingSend) Then
                    Return False
                End If

                If Not ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return False
                End If

                If Not SecretDocument.Equals(.SecretDocument) Then
                    Return False
                End If

                If Not ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
