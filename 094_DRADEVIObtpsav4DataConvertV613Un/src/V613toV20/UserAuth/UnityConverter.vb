' Converts user-authentication, address-book and admin-setting data objects from the
' DataObjectV613 model to older v2 (V20) and v3 (V30) models. Most UserAuth and Address methods do
' no copying of their own. They nest calls to existing converters so that data steps through
' intermediate versions: V613 to V30 to V23 to V20 for user auth, and V613 to V31 to V30 for
' addresses. The innermost call runs first and each result feeds the next stage. The intermediate
' stages are given Nothing as destination, and only the last stage receives the caller's dest or
' destList. CAbbr.Convert and the Admin classes instead copy fields themselves into new or
' caller-supplied objects, and no method keeps state between calls.
Namespace V613toV20.UserAuth
	Public Class CTrack
		''' <summary>
		''' Runs three conversions, innermost first: V613 to V30, then V30 to V23, then V23 to V20.
		''' Each stage builds a whole collection before the next stage starts, so a list of n items
		''' passes through three full collections.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function
		''' <summary>
		''' Only the last stage moves items into destList, starting at intStartIndex. The first two
		''' stages only build temporary collections. The returned count is whatever the V23toV20
		''' MoveCollection returns. destList is passed on ByRef, so any replacement that stage makes
		''' reaches the caller.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function
		''' <summary>
		''' Unlike the other CTrack methods, dest is ByVal here. If the last stage creates a new
		''' object, the caller sees it only through the return value, not through its own variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
		End Function
		''' <summary>
		''' Same three-stage chain as ConvertItem, applied to one CTrackSetting parameter object.
		''' The first two stages get Nothing as their destination, and the caller's ByRef dest is
		''' handed only to the V23toV20 stage.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
		End Function
		''' <summary>
		''' Counter parameters follow the same V613, V30, V23, V20 chain, using the CTrack
		''' converters at every stage.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class
	''' <summary>
	''' Mirrors CTrack, but the user converters also take a CAppOption.
	''' </summary>
	Public Class CUser
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
			' oAppOption reaches only the first, V613toV30 stage. The V30toV23 and V23toV20 stages
			' are called without it.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
		End Function
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' The application options affect only the first CreateCollection. The move into
			' destList at intStartIndex happens in the V23toV20 stage, and its count is returned.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
		End Function
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
			' dest is ByVal, so read the returned object rather than relying on the caller's
			' variable being updated.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
		End Function
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
			' Only the first stage gets the caller's options, and only the last stage gets the
			' caller's dest.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
		End Function
		''' <summary>
		''' Parameter types match CTrack.ConvertTypeCounter, but these calls go through the CUser
		''' converters at every stage, so the two can differ.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace


Namespace V613toV30.Address
	''' <summary>
	''' Address converters reach V30 through V31 in two stages. CAbbr also has direct Convert
	''' overloads that skip V31.
	''' </summary>
	Public Class CAbbr
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CAbbr.CreateCollection(sourceList))
		End Function
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' The V613toV31 stage builds a temporary collection. The V31toV30 stage moves its
			' items into destList from intStartIndex and supplies the returned count.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' The first stage gets Nothing as destination, and the caller's ByRef dest goes only
			' to the V31toV30 stage.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function
		''' <summary>
		''' Builds a new collection by converting each item with the single-item Convert below,
		''' keeping source order. An empty source gives an empty collection, and a Nothing source
		''' makes the For Each throw.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			For Each oldAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In sourceList
				destList.Add(Convert(oldAbbr))
			Next
			Return destList
		End Function
		''' <summary>
		''' Converts in one step rather than through V31.
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' Defaults are set before the reflection copy, so anything Transfer does not assign
			' keeps its default value.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			' EditFlag is assigned after Transfer so that the value mapped by GetEditFlag replaces
			' anything the reflection copy wrote into that property.
			dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV30.Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class


	''' <summary>
	''' Both overloads simply chain the V613toV31 and V31toV30 group converters. No destination
	''' object can be supplied.
	''' </summary>
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CGroupAbbr.Convert(sourceList))
		End Function
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CGroupAbbr.Convert(source))
		End Function
	End Class


	''' <summary>
	''' Same two-stage chain as CGroupAbbr, for program keys.
	''' </summary>
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CProgramKey.Convert(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CProgramKey.Convert(sourceList))
		End Function
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V31toV30.Address.CProgramKey.Convert(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V613toV31.Address.CProgramKey.Convert(source))
		End Function
	End Class

End Namespace


Namespace V613toV30.Admin

	''' <summary>
	''' Creates dest when Nothing is passed, and the caller sees the new object through the ByRef
	''' parameter and the return value. The Admission and Rejection sections are handled
	''' identically: IsEnable is copied and every address range is converted in order.
	''' </summary>
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' One counter serves both loops. Each For statement resets it to 0.
			Dim intIndex As Integer = 0
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended to whatever dest's list already holds; the list is not
					' cleared first. For example, two source ranges added to an empty list end up
					' at positions 0 and 1. A source Count of 0 makes the loop run from 0 to -1,
					' so nothing is added.
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intIndex)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intIndex)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Converts a single range, not a list, by building a new object with Index, StartAddress
		''' and EndAddress copied unchanged.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
		End Function
	End Class

	Public Class CWeeklyTimer
		''' <summary>
		''' Unlike CIPFiltering, the weekly schedule list is replaced rather than appended to, so
		''' any settings already in dest are discarded. The lunch and overtime parts are filled
		''' through their own helpers, and the permission flags are copied into dest's existing
		''' Permission object.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			With dest
				.IsEnable = source.IsEnable
				' An empty source list gets a fresh empty collection instead of a call to
				' ConvertList. In both branches dest ends up with a new collection object.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If
				' dest's current LunchTime is passed in so the helper can fill it in place, or
				' create one if it is Nothing. Assigning the result back stores whichever object
				' the helper returns.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				' Same pattern as LunchTime: existing OverTime values in dest are overwritten
				' field by field, or a new object is created.
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function




		''' <summary>
		''' Always returns a new collection with one new setting per source item, in source order. A
		''' Count of 0 yields an empty collection.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim intIndex As Integer = 0
			Dim destList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			For intIndex = 0 To sourceList.Count - 1
				Dim weeklyTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				' IsEnable and Week are copied unchanged, with no mapping between the two models.
				weeklyTime.IsEnable = sourceList.Item(intIndex).IsEnable
				weeklyTime.Week = sourceList.Item(intIndex).Week
				With weeklyTime
					' The time fields are written into the OnTime and OffTime objects the new
					' setting already holds. No new time objects are created here.
					With .OnTime
						.Enable = sourceList.Item(intIndex).OnTime.Enable
						.GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
						.Hour = sourceList.Item(intIndex).OnTime.Hour
						.Minute = sourceList.Item(intIndex).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(intIndex).OffTime.Enable
						.GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
						.Hour = sourceList.Item(intIndex).OffTime.Hour
						.Minute = sourceList.Item(intIndex).OffTime.Minute
					End With
				End With
				destList.Add(weeklyTime)
			Next
			Return destList
		End Function

		''' <summary>
		''' Creates dest if it is Nothing. It copies IsEnable plus the four fields of each time
		''' (Enable, GmtDirection, Hour, Minute) unchanged, so a 12:00 to 13:00 source comes out as
		''' 12:00 to 13:00.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			With dest
				.IsEnable = source.IsEnable
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Creates dest if it is Nothing, then copies IsEnable, Password and IsPasswordEnable
		''' unchanged.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function
	End Class
End Namespace
