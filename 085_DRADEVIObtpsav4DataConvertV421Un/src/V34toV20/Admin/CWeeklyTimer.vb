' Converts V34 weekly timer settings, the timer setting collection, lunch time and overtime to the
' V2 data objects by chaining the V34-to-V30, V30-to-V23 and V23-to-V20 converters. ConvertItem,
' ConvertLunchTime and ConvertOverTime create a V20 object when dest is Nothing before the final
' stage, which the sibling V34-to-V20 converters do not do. ConvertList has no dest and returns
' the final stage's collection.
Namespace V34toV20.Admin
	''' <summary>
	''' CWeeklyTimerクラスの変換を行う
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' V34のCWeeklyTimerからV20のCWeeklyTimerに変換
		''' </summary>
		''' <param name="source">変換元のCWeeklyTimerを指定します。</param>
		''' <param name="dest">nothingを指定してください</param>
		''' <returns>変換後のCWeeklyTimerを返します。</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer _
		, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

			' Nothing is passed as dest to both intermediate stages, and only their returned
			' objects are used.
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V34toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, Nothing)
			' This check runs after the intermediate stages, so an exception there leaves the
			' caller's dest untouched. Because dest is ByRef, the new instance replaces Nothing in
			' the caller's variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			' The final stage always receives a non-Nothing dest here.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objV23, dest)
		End Function

		''' <summary>
		'''V34のCWeeklyTimerSettingCollectionからV2のCWeeklyTimerSettingCollectionへのコレクション変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCWeeklyTimerSettingCollectionコレクションを指定します。</param>
		''' <returns>変換後のCWeeklyTimerSettingCollectionコレクションを返します。</returns>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' No dest is involved: each stage returns the collection the next one consumes, and
			' the V20 collection returned is the final stage's.
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList(objV30)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(objV23)
		End Function

		''' <summary>
		'''V34のCLunchTimeからV20のCLunchTimeへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCLunchTimeを指定します。</param>
		''' <returns>変換後のCLunchTimeを返します。</returns>
		Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
			, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, Nothing)
			' Same rule as ConvertItem: a Nothing dest becomes a new V20 CLunchTime, assigned back
			' through ByRef, but only after both intermediate conversions have finished.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest)
		End Function


		''' <summary>
		'''V34のCOverTimeからV2のCOverTimeへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCOverTimeコレクションを指定します。</param>
		''' <param name="dest">nothingを指定してください</param>
		''' <returns>変換後のCOverTimeを返します。</returns>
		Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
		   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, Nothing)
			' Overtime follows the same pattern, creating the V20 COverTime when dest is Nothing
			' so the last stage never receives Nothing.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest)

		End Function

	End Class
End Namespace
