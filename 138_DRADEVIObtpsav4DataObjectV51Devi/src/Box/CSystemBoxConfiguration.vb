' Holds five system-box settings, each a CSystemBoxConfigurationSetting that the constructor
' creates so none starts as Nothing. Copy builds a new instance and fills each of its properties
' with what the matching setting's own Copy returns. Equals walks the same five settings in a
' fixed order and stops at the first one whose own Equals reports a difference. Both methods call
' members on every setting directly, so they expect no property to have been set to Nothing.
Namespace Box
    ''' <summary>
    ''' システムボックス設定オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' Each of these fields is filled by the constructor and can become Nothing only through a
        ''' property setter; Copy and Equals dereference all of them without checks.
        ''' </summary>
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

#Region "プロパティ"
        ''' <summary>自動再生</summary>
        ''' <value>value</value>
        ''' <returns>自動再生</returns>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property
        ''' <summary>ポーリング送信</summary>
        ''' <value>value</value>
        ''' <returns>ポーリング送信</returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property
        ''' <summary>受信原稿確認印字</summary>
        ''' <value>value</value>
        ''' <returns>受信原稿確認印字</returns>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property
        ''' <summary>秘密原稿</summary>
        ''' <value>value</value>
        ''' <returns>秘密原稿</returns>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property
        ''' <summary>強制メモリー受信</summary>
        ''' <value>value</value>
        ''' <returns>強制メモリー受信</returns>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property
#End Region
#Region "コンストラクタ、デストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating every setting here means a fresh instance, including the one Copy starts
            ' from, has five usable settings before any property is assigned.
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub
#End Region

#Region "インスタンスメソッド"
        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' The new instance already holds five default settings from its constructor; the With
            ' block then replaces each one with a copy taken from this instance.
            Dim objCopy As New CSystemBoxConfiguration

            With objCopy
                ' Each property receives what the setting's own Copy returns instead of this
                ' instance's reference, so how deep the copy goes depends on that Copy.
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' objInfo must not be Nothing: the With block reads its properties directly, and a
            ' null argument raises NullReferenceException on the first comparison.
            With objInfo
                ' The comparison short-circuits: the first setting whose own Equals returns False
                ' ends the method with False, and later settings are not examined.
                If Not Me.Revival.Equals(.Revival) Then Return False
                If Not Me.PollingSend.Equals(.PollingSend) Then Return False
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then Return False
                If Not Me.SecretDocument.Equals(.SecretDocument) Then Return False
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then Return False
            End With

            ' Reached only when all five settings compared equal.
            Return True
        End Function
#End Region

    End Class
End Namespace
