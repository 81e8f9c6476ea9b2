' Holds the settings of five system boxes, one CSystemBoxConfigurationSetting each, and defines
' that setting type: an enable value plus current and maximum document counts, all kept as
' strings. Copy on the configuration calls Copy on each of the five settings. Equals compares the
' settings pairwise in declaration order. Together the two classes form a two-level tree that is
' duplicated and compared as a whole. Both classes have parameterless constructors and public
' read/write properties, as XmlSerializer needs.
Namespace Box

    ''' <summary>
    ''' システムBOXのコンフィグレーション
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' Each of the five settings gets its own instance when the configuration is built. A new
        ''' configuration therefore has no Nothing member for Copy or Equals to call into.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' リバイバル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property

        ''' <summary>
        ''' ポーリング送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property

        ''' <summary>
        ''' 確認印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property

        ''' <summary>
        ''' 機密文書受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property

        ''' <summary>
        ''' 強制メモリー受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' システムBOXコンフィグレーション情報複製関数
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' Every setting is duplicated through its own Copy, so changing a setting in the copy
            ' never alters this configuration.
            Dim objInfo As New CSystemBoxConfiguration
            With objInfo
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' システムBOXコンフィグレーション情報一致比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' Stops at the first setting that differs. Each comparison goes to
            ' CSystemBoxConfigurationSetting.Equals, which in turn compares its three strings.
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
    ''' システムボックスコンフィグレーション定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>
        ''' All three values start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on a fresh instance. No parsing or range check happens here: a count such
        ''' as 5 and a maximum such as 10 are stored only as text.
        ''' </summary>
        Private myEnable As String = ""
        Private myNumberOfDocument As String = ""
        Private myMaxNumberOfDocument As String = ""

        ''' <summary>
        ''' 有効・無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property

        ''' <summary>
        ''' 最大文書数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Plain assignment is enough because all three fields are immutable strings.
            Dim objInfo As New CSystemBoxConfigurationSetting
            With objInfo
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' システムボックスコンフィグレーション定義クラスの一致比較関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' The comparison is ordinal and case-sensitive. Counts such as 5 and 05 are unequal
            ' here even though they are the same number.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
