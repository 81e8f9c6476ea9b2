' Groups the permanent counter settings, a size-counter collection and a function-count setting,
' as two nested objects. Copy and Equals hand each member to that member's own Copy or Equals, so
' those types decide how deep copying and comparison go.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CCounter
		''' <summary>ページカウンター設定</summary>		
		Private mySizeCounterSettingList As New CSizeCounterSettingCollection
		''' <summary>ファンクション設定</summary>		
		Private myFunctionCountSetting As New CFunctionCountSetting

		''' <summary>ページカウンター設定</summary>
		Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
			Get
				Return mySizeCounterSettingList
			End Get
			Set(ByVal value As CSizeCounterSettingCollection)
				mySizeCounterSettingList = value
			End Set
		End Property
		''' <summary>ファンクション設定</summary>
		Public Property FunctionCountSetting() As CFunctionCountSetting
			Get
				Return myFunctionCountSetting
			End Get
			Set(ByVal value As CFunctionCountSetting)
				myFunctionCountSetting = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CCounter
			Dim wCP As New CCounter
			With wCP
				' Both members are replaced by what their own Copy returns, rather than by Me's
				' instances.
				.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
				.FunctionCountSetting = Me.FunctionCountSetting.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CCounter) As Boolean
			' Returns False at the first member that differs. objInfo and both members must be
			' non-Nothing, because the calls are made without checks.
			With objInfo
				If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = True Then
					Return False
				End If
				If Not Me.FunctionCountSetting.Equals(.FunctionCountSetting) = True Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
