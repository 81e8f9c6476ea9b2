' Holds five box settings (Revival, PollingSend, ConfirmationPrint, SecretDocument,
' ForceMemoryReceive), each a CSystemBoxConfigurationSetting with three text values: Enable,
' NumberOfDocument and MaxNumberOfDocument. Both classes are XML-serializable holders whose
' private fields are reached only through read/write properties, so XmlSerializer works through
' those properties. Copy builds a new object and fills it member by member, and the outer class
' does this by calling Copy on each inner setting. Equals compares member by member in declaration
' order and stops at the first difference.
Imports System.Xml.Serialization

Namespace Box
    <XmlTypeAttribute([Namespace]:="DataObjectV70.Device.Box")> _
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' Each setting starts as its own new instance, so a freshly built object already has five
        ''' non-Nothing members for Copy and Equals to call into. Setting one of them to Nothing
        ''' through its setter makes those calls throw NullReferenceException.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property Revival As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property PollingSend As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property ConfirmationPrint As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property SecretDocument As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property ForceMemoryReceive As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CSystemBoxConfiguration
            ' Assigning to the function name sets the return value. The new object's default
            ' settings are then replaced by copies of this object's five settings, so the result
            ' shares no setting instance with the source.
            Copy = New CSystemBoxConfiguration
            Copy.Revival = Me.Revival.Copy
            Copy.PollingSend = Me.PollingSend.Copy
            Copy.ConfirmationPrint = Me.ConfirmationPrint.Copy
            Copy.SecretDocument = Me.SecretDocument.Copy
            Copy.ForceMemoryReceive = Me.ForceMemoryReceive.Copy
        End Function

        ''' <summary>
        ''' This uses Overloads rather than Overrides, so only calls whose argument is typed
        ''' CSystemBoxConfiguration reach this member-wise comparison; calls made through Object
        ''' still use Object.Equals, which compares references. objInfo must not be Nothing, because
        ''' its members are read without a check.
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

    <XmlTypeAttribute([Namespace]:="DataObjectV70.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Values are kept as the text that was stored, and nothing here parses or range-checks
        ''' them, so "10" and "010" count as different values in Equals.
        ''' </summary>
        Private myEnable As String = ""                               'Setting$Enable
        Private myNumberOfDocument As String = ""                     'Setting$NumberOfDocument
        Private myMaxNumberOfDocument As String = ""                  'Setting$NumberOfDocument

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property NumberOfDocument As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Property MaxNumberOfDocument As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property

        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable, so copying the three references still gives an independent
            ' object: setting a property on the copy replaces its string and leaves the source
            ' unchanged.
            Copy = New CSystemBoxConfigurationSetting
            Copy.Enable = Me.Enable
            Copy.NumberOfDocument = Me.NumberOfDocument
            Copy.MaxNumberOfDocument = Me.MaxNumberOfDocument
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "ON" and "on" differ. This object's
        ''' properties must be non-Nothing, because a Nothing on the left throws before the
        ''' comparison runs; objInfo itself is also used without a check.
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
