' Groups five user-box feature settings, each a CSystemBoxConfigurationSetting, for XML
' serialization in the Box namespace. Every setting field starts as its own new instance, so a
' fresh object can be copied or compared at once. Copy and Equals visit the five settings in one
' fixed order: Revival, PollingSend, ConfirmationPrint, SecretDocument, ForceMemoryReceive. Each
' one is handed to the setting's own Copy or Equals.
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV401.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>ユーザーボックスのリバイバル設定</summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' The setter accepts Nothing, but Copy and Equals then throw when they reach that setting,
        ''' so callers should assign an instance.
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return (myRevival)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property

        ''' <summary>ユーザーボックスのポーリングコマンド設定</summary>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return (myPollingSend)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property

        ''' <summary>ユーザーボックスの確認印字設定</summary>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return (myConfirmationPrint)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property

        ''' <summary>ユーザーボックスのセキュアドキュメント設定</summary>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return (mySecretDocument)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property

        ''' <summary>ユーザーボックスの強制メモリ受信設定</summary>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return (myForceMemoryReceive)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property

        Public Function Copy() As CSystemBoxConfiguration
            ' Starts from a new object whose settings are then replaced by copies, so the result
            ' shares no setting instance with this one.
            Dim ret As New CSystemBoxConfiguration
            With ret
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The ElseIf chain stops at the first setting that differs,
        ''' so no later setting is compared after a mismatch. Two new objects are equal, because
        ''' every setting starts with the same empty strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then
                    Return (False)
                ElseIf Not Me.PollingSend.Equals(.PollingSend) Then
                    Return (False)
                ElseIf Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return (False)
                ElseIf Not Me.SecretDocument.Equals(.SecretDocument) Then
                    Return (False)
                ElseIf Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace
