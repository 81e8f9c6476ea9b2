' Groups the permanent ICC colour profile settings as three nested objects for the input, output
' and simulation profiles. Copy builds a new instance from each member's own Copy. Equals checks
' the members in that same order and returns False at the first one whose Equals fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CIccProfile
		''' <summary>インプットプロファイル</summary>		
		Private myInputProfile As New CInputProfile
		''' <summary>入力デバイスによるカラー補正機能で利用するプロファイルの選択</summary>		
		Private myOutputProfile As New COutputProfile
		''' <summary>入力デバイスによるカラー補正機能で利用するプロファイルの選択</summary>		
		Private mySimulationProfile As New CSimulationProfile

		''' <summary>インプットプロファイル</summary>
		Public Property InputProfile() As CInputProfile
			Get
				Return myInputProfile
			End Get
			Set(ByVal value As CInputProfile)
				myInputProfile = value
			End Set
		End Property
		''' <summary>入力デバイスによるカラー補正機能で利用するプロファイルの選択</summary>
		Public Property OutputProfile() As COutputProfile
			Get
				Return myOutputProfile
			End Get
			Set(ByVal value As COutputProfile)
				myOutputProfile = value
			End Set
		End Property
		''' <summary>入力デバイスによるカラー補正機能で利用するプロファイルの選択</summary>
		Public Property SimulationProfile() As CSimulationProfile
			Get
				Return mySimulationProfile
			End Get
			Set(ByVal value As CSimulationProfile)
				mySimulationProfile = value
			End Set
		End Property

		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CIccProfile
			Dim wCP As New CIccProfile
			With wCP
				' Each member is replaced by its own copy, so the new instance gets what those
				' Copy methods return rather than Me's objects.
				.InputProfile = Me.InputProfile.Copy
				.OutputProfile = Me.OutputProfile.Copy
				.SimulationProfile = Me.SimulationProfile.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
			With objInfo
				' Both sides and all three members must be non-Nothing, since the calls are made
				' without checks.
				If Not Me.InputProfile.Equals(.InputProfile) = True Then
					Return False
				End If
				If Not Me.OutputProfile.Equals(.OutputProfile) = True Then
					Return False
				End If
				If Not Me.SimulationProfile.Equals(.SimulationProfile) = True Then
					Return False
				End If
			End With

			' Reached only when all three profiles matched.
			Return True
		End Function
	End Class
End Namespace
