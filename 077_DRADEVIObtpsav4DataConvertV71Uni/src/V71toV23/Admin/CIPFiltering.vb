' Converts IP filtering and weekly timer settings from V71 to V23 by chaining a V71-to-V30 step
' with a V30-to-V23 step. The V71toV30 converters are always given Nothing as their destination,
' so the V30 value is a fresh intermediate each call. In CWeeklyTimer, ConvertItem,
' ConvertLunchTime and ConvertOverTime create dest when it is Nothing before the second step.
' Because dest is ByRef, the caller's variable then holds the new instance.
Namespace V71toV23.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering _
											, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
			' Unlike the CWeeklyTimer methods, this one does not create dest itself; it passes
			' dest to the V30toV23 converter as given.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V71toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function
		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Each step returns its own new collection, and only the final V23 one is returned.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V71toV30.Admin.CIPFiltering.ConvertList(sourceList))
		End Function
	End Class

	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer _
											, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
			'V30への変換
			Dim addData As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V71toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

			'nullの場合はインスタンスを生成
			If dest Is Nothing Then
				' Creating dest here guarantees the V30toV23 step gets an object to fill, and the
				' ByRef assignment hands that object back to the caller.
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			'V23への変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(addData, dest)
		End Function

		''' <summary>
		''' List conversion does not touch any dest; each stage builds its own collection.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			'V30へ変換後、V23へ変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V71toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime _
												, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
			'V30への変換
			Dim addData As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V71toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

			'nullの場合はインスタンスを生成
			If dest Is Nothing Then
				' Same pattern as ConvertItem: the V23 object is created when missing so the
				' second step can fill it.
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			'V23への変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(addData, dest)
		End Function

		Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime _
												, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
			'V30への変換
			Dim addData As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V71toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

			'nullの場合はインスタンスを生成
			If dest Is Nothing Then
				' Same pattern again: the caller's Nothing is replaced with a new instance, which
				' the V30toV23 step then fills and returns.
				dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			'V23への変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(addData, dest)
		End Function

	End Class

End Namespace
