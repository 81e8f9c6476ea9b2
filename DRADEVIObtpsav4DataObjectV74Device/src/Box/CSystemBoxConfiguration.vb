' Holds one CSystemBoxConfigurationSetting for each of five system boxes: revival, polling send,
' confirmation print, secret document and forced memory receive. Each setting carries an enable
' flag and two document counts as strings. Every field starts as a fresh setting whose strings are
' empty, so elements missing from the deserialized XML keep those empty defaults, not Nothing.
' Copy and Equals visit the five boxes in the same fixed order, Revival first and
' ForceMemoryReceive last, and call each setting's own Copy or Equals.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' システムボックス内容
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>復刻ボックス設定</summary>
        Private myRevival As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' 復刻ボックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' The getter returns the live setting, not a copy. For example, PollingSend.Enable
                ' = "x" changes this configuration directly.
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                ' The setter stores the given reference, so two configurations can end up sharing
                ' one setting. Use Copy when independence matters.
                myRevival = Value
            End Set
        End Property

        ''' <summary>ポーリング送信ボックス設定</summary>
        Private myPollingSend As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' ポーリング送信ボックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>確認印刷ボックス設定</summary>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' 確認印刷ボックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>親展ボックス設定</summary>
        Private mySecretDocument As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' 親展ボックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>強制メモリ受信文書ボックス設定</summary>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' 強制メモリ受信文書ボックス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 規定値
        End Sub

        ''' <summary>
        ''' システムボックス設定コピー
        ''' </summary>
        ''' <returns>システムボックス設定オブジェクト</returns>
        Public Function Copy() As CSystemBoxConfiguration
            Dim objTmp As CSystemBoxConfiguration = Nothing
            ' The new instance already holds five empty settings, and the lines below replace them
            ' with copies instead of filling them in.
            objTmp = New CSystemBoxConfiguration()
            ' Each Copy returns a new setting with the same Enable, NumberOfDocument and
            ' MaxNumberOfDocument strings, so the result can be edited without touching this
            ' instance. All five settings must be non-Nothing.
            objTmp.Revival = Revival.Copy
            objTmp.PollingSend = PollingSend.Copy
            objTmp.ConfirmationPrint = ConfirmationPrint.Copy
            objTmp.SecretDocument = SecretDocument.Copy
            objTmp.ForceMemoryReceive = ForceMemoryReceive.Copy
            Return objTmp
        End Function

        ''' <summary>
        ''' システムボックス等値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければtrue</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            ' objInfo and all five settings on both sides must be non-Nothing. Boxes are checked
            ' in declaration order, and the first difference returns False.
            With objInfo
                If Me.Revival.Equals(.Revival) = False Then
                    Return False
                End If
                If Me.PollingSend.Equals(.PollingSend) = False Then
                    Return False
                End If
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then
                    Return False
                End If
                If Me.SecretDocument.Equals(.SecretDocument) = False Then
                    Return False
                End If
                ' For example, if only ForceMemoryReceive.Enable differs, the first four checks
                ' pass and this last check returns False.
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then
                    Return False
                End If
            End With

            ' This is reached only when all fifteen strings across the five settings match
            ' exactly.
            Return True

        End Function

    End Class
End Namespace
