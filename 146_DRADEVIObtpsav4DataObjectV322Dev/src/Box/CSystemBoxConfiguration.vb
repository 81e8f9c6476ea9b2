' Groups five CSystemBoxConfigurationSetting objects into one XML-serializable unit and adds a
' deep copy and a member-wise value comparison. Each field starts as its own new instance, so the
' getters return a real object unless a setter has stored Nothing. Copy and Equals both visit the
' same five settings in the same order and hand the work to the setting class. A new setting
' therefore has to be added to the fields, the properties, Copy and Equals together, or copies and
' comparisons will silently ignore it.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

Namespace Box
    ''' <summary>
    ''' システムボックス設定情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Box")> _
    Public Class CSystemBoxConfiguration

#Region " Field "
        ''' <summary>リバイバル印刷設定情報</summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>ポーリング送信設定情報</summary>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        ''' <summary>確認印刷設定情報</summary>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        ''' <summary>私書箱設定情報</summary>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        '''<summary>強制メモリ受信設定情報</summary>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
#End Region

#Region " Property "

        ''' <summary>リバイバル印刷設定情報をを取得／設定します</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' Returns the stored object itself, not a copy, so changes made through it alter
                ' this configuration; call Copy first to detach.
                Return Me.myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                ' Stores the reference as given; Copy and Equals call into this member, so it must
                ' not be set to Nothing.
                Me.myRevival = Value
            End Set
        End Property

        ''' <summary>ポーリング送信設定情報をを取得／設定します</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return Me.myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myPollingSend = Value
            End Set
        End Property

        ''' <summary>確認印刷設定情報をを取得／設定します</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return Me.myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>私書箱設定情報をを取得／設定します</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return Me.mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.mySecretDocument = Value
            End Set
        End Property
        ''' <summary>強制メモリ受信設定情報をを取得／設定します</summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return Me.myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                Me.myForceMemoryReceive = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Method "
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            ' Starts from a fresh instance and then replaces its default settings.
            ' CSystemBoxConfigurationSetting.Copy builds a new object each time, so the result
            ' shares no setting object with this one.
            Dim objCopy As New CSystemBoxConfiguration
            With objCopy
                '設定情報クラス
                .Revival = Me.myRevival.Copy
                .PollingSend = Me.myPollingSend.Copy
                .ConfirmationPrint = Me.myConfirmationPrint.Copy
                .SecretDocument = Me.mySecretDocument.Copy
                .ForceMemoryReceive = Me.myForceMemoryReceive.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>同値の場合はtrueを返します</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' Needs a non-Nothing argument, because its properties are read with no guard. Being
            ' an Overloads method rather than an override, it is chosen only when the argument is
            ' typed as CSystemBoxConfiguration; an argument typed as Object goes to the inherited
            ' Object.Equals.
            With objInfo
                '設定情報クラス
                If Me.myRevival.Equals(.Revival) = False Then Return False
                If Me.myPollingSend.Equals(.PollingSend) = False Then Return False
                If Me.myConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If Me.mySecretDocument.Equals(.SecretDocument) = False Then Return False
                If Me.myForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False
            End With
            ' Reached only when all five settings compare equal, field by field, as text.
            Return True
        End Function
#End Region

    End Class 'CSystemBoxConfiguration
End Namespace
