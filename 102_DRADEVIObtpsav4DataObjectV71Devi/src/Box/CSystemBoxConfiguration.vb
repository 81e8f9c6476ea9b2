' Holds the settings of five system boxes, each a CSystemBoxConfigurationSetting of three strings.
' The outer class builds all five in its constructor. Its Copy and Equals walk them in a fixed
' order and hand each one to the setting's own Copy and Equals, which deal with the three strings.
' Both classes carry the same XmlType namespace, so XmlSerializer writes them as one tree.
Namespace Box
    'システムボックスの設定情報
    <System.Xml.Serialization.XmlType(Namespace := "DataObjectV71.Device.Box")> Public Class CSystemBoxConfiguration
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        'Revival
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        'Polling Send
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        'Confirmation Print
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        'Secret Document
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        'Force Memory Receive
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Each setting gets its own instance for two reasons. Copy and Equals dereference all
        ''' five, so a new object needs them present. Separate instances also keep a change made
        ''' through one property from showing through another.
        ''' </summary>
        Public Sub New()
            Me.myRevival = New CSystemBoxConfigurationSetting
            Me.myPollingSend = New CSystemBoxConfigurationSetting
            Me.myConfirmationPrint = New CSystemBoxConfigurationSetting
            Me.mySecretDocument = New CSystemBoxConfigurationSetting
            Me.myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub

        ''' <summary>
        ''' A property set to Nothing makes its Copy call throw, so all five must be present.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            Dim obj As CSystemBoxConfiguration

            obj = New CSystemBoxConfiguration
            obj.Revival = Me.Revival.Copy
            obj.PollingSend = Me.PollingSend.Copy()
            obj.ConfirmationPrint = Me.ConfirmationPrint.Copy()
            obj.SecretDocument = Me.SecretDocument.Copy()
            obj.ForceMemoryReceive = Me.ForceMemoryReceive.Copy()

            Return obj

        End Function
        ''' <summary>
        ''' Checks run in declaration order and stop at the first setting that differs. objInfo must
        ''' not be Nothing. Being Overloads, this version is chosen only when the argument is typed
        ''' as CSystemBoxConfiguration.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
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
    ''' <summary>
    ''' Holds three values for one box, all kept as strings. NumberOfDocument and
    ''' MaxNumberOfDocument are not checked or parsed as numbers here, and any text is kept as
    ''' given.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace := "DataObjectV71.Device.Box")> Public Class CSystemBoxConfigurationSetting
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

        'Enable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'Number Of Document
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        'Max Number Of Document
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' The fields start as empty strings, not Nothing, so the String.Equals calls in Equals
        ''' have an instance to call on.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myNumberOfDocument = ""
            Me.myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' Plain assignment gives a full copy because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim obj As CSystemBoxConfigurationSetting

            obj = New CSystemBoxConfigurationSetting
            obj.Enable = Me.Enable
            obj.NumberOfDocument = Me.NumberOfDocument
            obj.MaxNumberOfDocument = Me.MaxNumberOfDocument

            Return obj

        End Function
        ''' <summary>
        ''' The comparison is ordinal and case-sensitive, so "abc" and "ABC", or "1" and " 1",
        ''' differ. A field set to Nothing on this side throws, while Nothing on the other side just
        ''' gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
