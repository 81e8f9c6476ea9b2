' Holds the permanent network fax settings as two parameter objects, a report object and an
' option-setting object. Both are created by their field initializers, so a new instance never
' starts with either member as Nothing. Copy builds a fresh instance and gives it copies made by
' each member's own Copy, so the result shares neither member object with the source. Equals
' compares the report and then the option setting through their own Equals, returning False at the
' first mismatch.
Namespace AdminSetting.Permanent
	''' <summary>
	''' ネットワークＦＡＸ情報クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CNetworkFaxPermanentInf

		''' <summary>
		''' システムパラメータ -レポート- オブジェクト
		''' </summary>
		''' <remarks></remarks>
		Private myReport As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport

		''' <summary>
		''' システムパラメータ -レポート- アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
			Get
				Return Me.myReport
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
				Me.myReport = Value
			End Set
		End Property

		''' <summary>
		''' オプション設定オブジェクト
		''' </summary>
		''' <remarks></remarks>
		Private myNetworkFaxSetting As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting

		''' <summary>
		''' オプション設定アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
			Get
				Return Me.myNetworkFaxSetting
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
				Me.myNetworkFaxSetting = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub

		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <remarks></remarks>
		Public Function Copy() As CNetworkFaxPermanentInf
			' The new instance first builds its own default members through its field
			' initializers; both are then replaced by the copies assigned below.
			Dim cInstance As New CNetworkFaxPermanentInf()
			With cInstance
				.Report = Me.Report.Copy
				.NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
			End With
			Return cInstance
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
			' objInfo and this object's two members must not be Nothing, because the With block
			' and the member Equals calls dereference them directly.
			With objInfo
				If (Me.Report.Equals(.Report) = False) Then Return False
				If (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False) Then Return False
			End With
			Return True
		End Function

	End Class
End Namespace
