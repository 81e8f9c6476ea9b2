' Converts usage-tracking data from V23 to V521: track info collections and items, track settings,
' and type and size counters. Every method chains the V23-to-V30 converter into the V30-to-V521
' converter. Collection methods convert the whole list to V30 before the second step. Item methods
' pass Nothing as the V30 destination, so only the caller's dest reaches the final step.
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.UserAuth.CTrack

Namespace V23toV521.UserAuth
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.UserAuth.CTrack
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' Create collection from V23 to V521
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataV23.CTrackInfoCollection) As DataV52.CTrackInfoCollection
			Dim CUserListV30 As DataV30.CTrackInfoCollection
			Dim CUserListV52 As DataV52.CTrackInfoCollection

			' The V30 list is a temporary; only the V521 list is returned.
			CUserListV30 = V23toV30Convert.CreateCollection(sourceList)

			CUserListV52 = V30toV52Convert.CreateCollection(CUserListV30)

			Return CUserListV52
		End Function

		''' <summary>
		''' Move collection from V23 to V521
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataV23.CTrackInfoCollection, ByRef destList As DataV52.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim CTrackListV30 As DataV30.CTrackInfoCollection
			' This reuses the first converter's CreateCollection, so the whole source is converted
			' before anything is moved into destList at intStartIndex.
			CTrackListV30 = V23toV30Convert.CreateCollection(sourceList)
			Return V30toV52Convert.MoveCollection(CTrackListV30, destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert item from V23 to V521
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataV23.CTrackInfo, _
		 ByVal dest As DataV52.CTrackInfo) As DataV52.CTrackInfo
			Dim otempV23 As DataV23.CTrackInfo = source
			Dim otempV30 As DataV30.CTrackInfo

			' Unlike most item methods here, dest is taken ByVal, so if the second step replaces
			' the object the caller's variable is not updated; rely on the return value.
			otempV30 = V23toV30Convert.ConvertItem(otempV23, Nothing)

			Return V30toV52Convert.ConvertItem(otempV30, dest)

		End Function

		''' <summary>
		''' Convert Track Setting and Counter Type from V23 to V521
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DataV23.Parameter.CTrackSetting, ByRef dest As DataV52.Parameter.CTrackSetting) As DataV52.Parameter.CTrackSetting
			Dim oTrackSettingV23 = source
			Dim oTrackSettingV30 As DataV30.Parameter.CTrackSetting
			oTrackSettingV30 = V23toV30Convert.ConvertTrackSetting(oTrackSettingV23, Nothing)

			Return V30toV52Convert.ConvertTrackSetting(oTrackSettingV30, dest)
		End Function

		''' <summary>
		''' Convert Counter Type from V23 to V521
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataV23.Parameter.CTypeCounter, ByRef dest As DataV52.Parameter.CTypeCounter) As DataV52.Parameter.CTypeCounter
			Dim oTypeCounterV23 = source
			Dim oTypeCounterV30 As DataV30.Parameter.CTypeCounter
			' Counter types are converted apart from the track setting, so a caller can convert
			' one counter without converting the whole setting.
			oTypeCounterV30 = V23toV30Convert.ConvertTypeCounter(oTypeCounterV23, Nothing)

			Return V30toV52Convert.ConvertTypeCounter(oTypeCounterV30, dest)
		End Function

		''' <summary>
		''' Convert Size Counter from V23 to V521
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataV23.Parameter.CSizeCounter, ByRef dest As DataV52.Parameter.CSizeCounter) As DataV52.Parameter.CSizeCounter
			Dim datav23 = source
			Dim datav30 As DataV30.Parameter.CSizeCounter
			' Size counters follow the same pattern, and dest goes only to the V30-to-V521 step.
			datav30 = V23toV30Convert.ConvertSizeCounter(datav23, Nothing)

			Return V30toV52Convert.ConvertSizeCounter(datav30, dest)
		End Function
	End Class
End Namespace
