Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V421toV23.UserAuth
    Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			' The returned v2.3 collection comes wholly from the second hop, and the v3.0
			' collection built here is not kept anywhere.
			Dim CTrackListV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(CTrackListV30)
		End Function

		''' <summary>CTrackInfoCollectionオブジェクト変換</summary>
		''' <param name="sourceList">変換元CTrackInfoCollection</param>
		''' <param name="destList">変換先CTrackInfoCollection</param>
		''' <returns>変換された件数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The intermediate is built with CreateCollection rather than MoveCollection, so
			' destList and intStartIndex take effect only in the V30toV23 step, which also
			' supplies the returned count.
			Dim CTrackListV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.CreateCollection(sourceList)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(CTrackListV30, destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.UserAuth.CTrackInfo, _
											ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
			' Nothing is passed as the destination for the first hop so it creates a fresh v3.0
			' object; because dest is ByVal here, a caller sees any object the second hop creates
			' only through the return value.
			Dim cTrackInfoV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(cTrackInfoV30, dest)
		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, _
													ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
			' Unlike ConvertItem, dest is ByRef and is handed straight to the second hop, so the
			' caller's own variable is what the V30toV23 converter receives.
			Dim cTrackSettingV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(cTrackSettingV30, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
													ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			' The first hop again starts from Nothing, so dest plays no part until the v3.0 to
			' v2.3 step.
			Dim CTypeCounterV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(CTypeCounterV30, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
													ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			' Same two-hop path as the type counter, with the size counter converters at both
			' steps.
			Dim CSizeCounterV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(CSizeCounterV30, dest)
		End Function
    End Class
End Namespace
