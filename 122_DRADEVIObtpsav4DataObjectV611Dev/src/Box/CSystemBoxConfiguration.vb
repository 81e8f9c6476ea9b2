' Groups five box settings: Revival, PollingSend, ConfirmationPrint, SecretDocument and
' ForceMemoryReceive. Each is an instance of the second class in this file, which holds an enable
' flag, a document count and a maximum count, all as strings. Both classes provide a deep Copy and
' a field-by-field Equals, and the outer class delegates both operations to the five settings.
' Each setting is created when its owner is constructed, so none is Nothing unless a caller
' assigns Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CSystemBoxConfiguration

        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the configuration, so Copy and Equals can call into it without a null
        ''' check. Assigning Nothing breaks both methods.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting

        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        Private myPollingSend As New CSystemBoxConfigurationSetting

        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting

        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        Private mySecretDocument As New CSystemBoxConfigurationSetting

        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each of the five settings is rebuilt through its own Copy, so the new configuration
        ''' shares no setting objects with this one.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            Dim objSystemBoxConfiguration As New CSystemBoxConfiguration

            With objSystemBoxConfiguration
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With

            Return objSystemBoxConfiguration
        End Function

        ''' <summary>
        ''' Compares the five settings in declaration order and stops at the first mismatch. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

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

    ''' <summary>
    ''' Stores one setting as three strings. Nothing here parses the counts or limits, checks them
    ''' against each other, or checks Enable.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' All three fields start as empty strings, so a fresh setting equals another fresh one.
        ''' </summary>
        Private myEnable As String = ""

        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        Private myNumberOfDocument As String = ""

        ''' <summary>
        ''' The value is kept as text, so "10" and "010" count as different values in Equals.
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property
        Private myMaxNumberOfDocument As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent setting.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim objSystemBoxConfigurationSetting As New CSystemBoxConfigurationSetting

            With objSystemBoxConfigurationSetting
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With

            Return objSystemBoxConfigurationSetting
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals, so "True" and "true" differ. objInfo and all
        ''' three fields must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With

            Return True

        End Function

    End Class
End Namespace
