' Groups five feature settings of a system box, each a CSystemBoxConfigurationSetting. Copy and
' Equals visit them in one fixed order: revival, polling send, confirmation print, secret document
' and forced memory receive. Every setting is created when the object is built, so a new instance
' holds five empty settings rather than Nothing, and Copy and Equals rely on that. A sixth setting
' would have to be added to the fields, the properties, Copy and Equals alike. Otherwise copies
' would keep its default and comparisons would ignore it.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' システムBoxと連携した設定情報です。
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CSystemBoxConfiguration

#Region " プライベート変数 "
		''' <summary>
		''' Each field starts with its own instance, so no two settings share an object. Assigning
		''' one setting object to two properties would make later edits show up in both.
		''' </summary>
		Private myRevival As New CSystemBoxConfigurationSetting 'ファイルの再生
		Private myPollingSend As New CSystemBoxConfigurationSetting		'ポーリング送信
		Private myConfirmationPrint As New CSystemBoxConfigurationSetting 'ジョブの確認印刷
		Private mySecretDocument As New CSystemBoxConfigurationSetting 'ジョブのシークレット化
		Private myForceMemoryReceive As New CSystemBoxConfigurationSetting 'フォースメモリ受信
#End Region

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
            'デフォルトコンストラクタでインスタンスを作成しておく
		End Sub
#End Region

#Region " パブリックプロパティ "

		''' <summary>
		''' ファイル再生を取得/設定します
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Revival() As CSystemBoxConfigurationSetting
			Get
				Return myRevival
			End Get
			Set(ByVal Value As CSystemBoxConfigurationSetting)
				myRevival = Value
			End Set
		End Property


		''' <summary>
		''' ポーリング送信を取得/設定します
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

		''' <summary>
		''' ジョブの確認印刷を取得/設定します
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


		''' <summary>
		''' ジョブのシークレット化を取得/設定します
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
        ''' <summary>
        ''' フォースメモリ受信を取得/設定します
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

#End Region

		''' <summary>
		''' コピー処理を行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CSystemBoxConfiguration
			Dim objCopy As New CSystemBoxConfiguration()

			With objCopy
				' Each setting is copied through CSystemBoxConfigurationSetting.Copy, which builds
				' a new instance with the same three strings. The result therefore shares no
				' setting objects with this one.
				.Revival = Me.Revival.Copy()
				.PollingSend = Me.PollingSend.Copy()
				.ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
			' objInfo must not be Nothing. The first setting that differs ends the check with
			' False. Each call binds to the typed overload that compares Enable, NumberOfDocument
			' and MaxNumberOfDocument.
			Dim obj As CSystemBoxConfiguration = objInfo

			If Not Me.Revival.Equals(obj.Revival) Then
				Return False
			End If
			If Not Me.PollingSend.Equals(obj.PollingSend) Then
				Return False
			End If
			If Not Me.ConfirmationPrint.Equals(obj.ConfirmationPrint) Then
				Return False
			End If
            If Not Me.SecretDocument.Equals(obj.SecretDocument) Then
                Return False
            End If
            If Not Me.ForceMemoryReceive.Equals(obj.ForceMemoryReceive) Then
                Return False
            End If
			obj = Nothing
			Return True
		End Function

	End Class
End Namespace
