' Groups the reference-level and reference-group restriction settings into one object and creates
' both parts in the constructor. Copy, Equals and SetDefault each call the same-named method of
' both parts, level first. The parts' own rules therefore decide how cloning, comparison and reset
' behave.
Namespace UserAuth.Parameter
	''' <summary>
	''' 参照制限情報クラス
	''' </summary>
	Public Class CUserReferLicence
		Private myReferLevelSetting As CUserReferLevelSetting		''参照レベル
		Private myReferGroupSetting As CUserReferGroupSetting		''参照グループ

		''' <summary>
		''' 参照レベル
		''' </summary>
		Public Property ReferLevelSetting() As CUserReferLevelSetting
			Get
				Return myReferLevelSetting
			End Get
			Set(ByVal Value As CUserReferLevelSetting)
				myReferLevelSetting = Value
			End Set
		End Property

		''' <summary>
		''' 参照グループ
		''' </summary>
		Public Property ReferGroupSetting() As CUserReferGroupSetting
			Get
				Return myReferGroupSetting
			End Get
			Set(ByVal Value As CUserReferGroupSetting)
				myReferGroupSetting = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			myReferLevelSetting = New CUserReferLevelSetting
			myReferGroupSetting = New CUserReferGroupSetting
		End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CUserReferLicence
			Dim tObj As New CUserReferLicence

			With tObj
				' Each part is cloned through its own Copy instead of being assigned by reference.
				.ReferLevelSetting = Me.ReferLevelSetting.Copy
				.ReferGroupSetting = Me.ReferGroupSetting.Copy
			End With

			Return tObj
		End Function

		''' <summary>
		''' 全てのパラメータが等しいなら"true"を返す
		''' </summary>
		''' <param name="objInfo">比較クラス</param>
		Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
			With objInfo
				' Both properties must be non-Nothing on this instance, because their Equals is
				' called on this side. Assigning Nothing to either property makes Equals throw.
				If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then Return False
				If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then Return False

			End With
			Return True
		End Function

		''' <summary>
		''' データを初期値に設定する
		''' </summary>
		Public Sub SetDefault()
			' The held instances are reset in place instead of being replaced, so references
			' obtained earlier through the properties see the reset. The level flag becomes "Off"
			' here, unlike the "On" given to a new instance.
			myReferLevelSetting.SetDefault()
			myReferGroupSetting.SetDefault()
		End Sub
	End Class
End Namespace

