' Groups the ICC colour profile settings: input, output and simulation profiles, each a nested
' object. Copy calls each profile's own Copy. Equals checks input, then output, then simulation,
' returning False at the first mismatch.
Namespace AdminSetting.Permanent
	Public Class CIccProfile
		' ======================================================================================
		' プロパティ定義
		' ======================================================================================
		''' <summary>
		''' 入力プロファイル
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property InputProfile() As New Parameter.CInputProfile
		''' <summary>
		''' 出力プロファイル
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property OutputProfile() As New Parameter.COutputProfile
		''' <summary>
		''' シミュレーションプロファイル
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SimulationProfile() As New Parameter.CSimulationProfile

		' ======================================================================================
		'　コンストラクタ
		' ======================================================================================
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' Only the input and output profiles are re-created here. The simulation profile comes
            ' from its property initializer alone, so all three are still non-Nothing after
            ' construction.
            Me.InputProfile = New Parameter.CInputProfile
            Me.OutputProfile = New Parameter.COutputProfile
		End Sub

		' ======================================================================================
		'　メソッド
		' ======================================================================================

		''' <summary>
		''' コピー作成
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CIccProfile
			' オブジェクト作成
			Dim cls As New CIccProfile

            ' コピー
            cls.InputProfile = Me.InputProfile.Copy
            cls.OutputProfile = Me.OutputProfile.Copy
			' The simulation profile is copied through its own Copy like the other two, so the
			' clone holds objects returned by those Copy calls.
			cls.SimulationProfile = Me.SimulationProfile.Copy

			Return cls
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>同じか：True／異なる：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
			Dim ret As Boolean
			Dim _obj As CIccProfile
			_obj = objInfo

			' objInfo must not be Nothing. Later profiles are compared only if earlier ones match,
			' so the simulation profile's Equals runs only when both input and output are equal.
			If (Me.InputProfile.Equals(_obj.InputProfile) = False) Then
				ret = False
            ElseIf (Me.OutputProfile.Equals(_obj.OutputProfile) = False) Then
                ret = False
			ElseIf (Me.SimulationProfile.Equals(_obj.SimulationProfile) = False) Then
				ret = False
			Else
				_obj = Nothing
				ret = True
			End If

			Return ret
		End Function
	End Class
End Namespace
