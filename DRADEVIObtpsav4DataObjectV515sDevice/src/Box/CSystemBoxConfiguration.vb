' Groups five CSystemBoxConfigurationSetting objects into one configuration. Every field is
' created inline at construction, so a new instance already holds five settings with empty values,
' and XmlSerializer can fill them through the public properties. Copy and Equals walk the five
' settings in the same fixed order and hand the work to each setting's own Copy and Equals. A
' setting added here therefore has to be added to both methods as well.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' システムボックス設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' REVボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' The setter accepts Nothing. After that, Copy and Equals throw when they reach this
        ''' setting.
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' 掲示板送信設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信確認印字設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property


        ''' <summary>
        ''' 秘文書設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' メモリー受信強制排紙設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Like the other four settings, this one starts as a new instance, so reading it never
        ''' returns Nothing unless Nothing was assigned.
        ''' </summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            Dim _retInst As New CSystemBoxConfiguration
            With _retInst
                ' Each setting is replaced by a new CSystemBoxConfigurationSetting holding the
                ' same three strings, so editing the copy leaves the source unchanged.
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. Each setting on this instance is compared against the
            ' argument's, stopping at the first mismatch. For example, if only SecretDocument
            ' differs, four comparisons run and False is returned.
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then Return False
                If Not Me.PollingSend.Equals(.PollingSend) Then Return False
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then Return False
                If Not Me.SecretDocument.Equals(.SecretDocument) Then Return False
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then Return False
            End With
            ' Reached only when all five settings report equal contents.
            Return True
        End Function
    End Class

End Namespace
