' Groups the default scan job, the default fax job and the send-job parameters used for the
' single-address registration popup, with copy and comparison over them. The constructor creates
' all three members. Copy and Equals rely on that, since they call methods on each member without
' checking for Nothing.
Namespace Address
	<Xml.Serialization.XmlType(Namespace := "DataObjectV66s.Device.Address")> _
	Public Class CDefulatAddressSetting
#Region "変数定義部"

		''' <summary>メッセージセット用デフォルトスキャンジョブ</summary>
		Private myDefaultScanJob As CProgramKey

		''' <summary>メッセージセット用デフォルトファックスジョブ</summary>
		Private myDefaultFaxJob As CProgramKey

		''' <summary>単一宛先登録画面をポップアップさせる方法</summary>
		Private myDefaultSendJob As Address.Parameter.CSendJobInf

#End Region

#Region "プロパティ"
		''' <summary>
		''' DefaultScanJob
		''' </summary>
		Public Property DefaultScanJob() As CProgramKey
			Get
				Return Me.myDefaultScanJob
			End Get
			Set(ByVal Value As CProgramKey)
				Me.myDefaultScanJob = Value
			End Set
		End Property

		''' <summary>
		''' DefaultFaxJob
		''' </summary>
		Public Property DefaultFaxJob() As CProgramKey
			Get
				Return Me.myDefaultFaxJob
			End Get
			Set(ByVal Value As CProgramKey)
				Me.myDefaultFaxJob = Value
			End Set
		End Property

		''' <summary>
		''' 単一宛先登録画面をポップアップさせる方法のjobname,username,pass
		''' </summary>
		Public Property DefaultSendJob() As Address.Parameter.CSendJobInf
			Get
				Return Me.myDefaultSendJob
			End Get
			Set(ByVal Value As Address.Parameter.CSendJobInf)
				Me.myDefaultSendJob = Value
			End Set
		End Property

#End Region

		''' <summary>
		'''コンストラクタ
		''' </summary>
		Public Sub New()
			' A setter that stores Nothing would make Copy and Equals throw, as both call through
			' every member.
			Me.myDefaultScanJob = New CProgramKey
			Me.myDefaultFaxJob = New CProgramKey
			Me.myDefaultSendJob = New Address.Parameter.CSendJobInf
		End Sub

		''' <summary>
		''' COPY
		''' </summary>
		''' <returns>コピー結果</returns>
		Public Function Copy() As CDefulatAddressSetting
			' The result holds whatever each member's own Copy returns rather than the same
			' references.
			Dim data As New CDefulatAddressSetting
			With data
				.DefaultScanJob = Me.DefaultScanJob.Copy
				.DefaultFaxJob = Me.DefaultFaxJob.Copy
				.DefaultSendJob = Me.DefaultSendJob.Copy
			End With

			Return data
		End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo">比較する設定</param>
		''' <returns>True：同じ、False：異なる</returns>
		Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
			' objInfo must not be Nothing. Members are compared in the order scan job, fax job,
			' then send job, stopping at the first difference.
			With objInfo
				If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then
					Return False
				End If
				If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then
					Return False
				End If
				If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
