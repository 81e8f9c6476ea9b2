' Converts user track information from v20 to v40: track-info collections, single track-info
' items, and the track-setting, type-counter and size-counter parameters. Every path goes
' v20->v23->v30->v40 through the three step converters, with intermediate objects created inside
' each call and dropped afterwards. Collection moves first convert the whole source list to v30,
' then hand it, with the caller's destination and start index, to the v30->v40 move. ConvertItem
' takes dest by value, so a new object created by the converter reaches the caller only through
' the return value.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V20Convert = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V2_Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V23Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V30Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V20toV40.UserAuth

	Public Class CTrack

		''' <summary>
		''' Convert colleciton (v20->v40)
		''' </summary>
		Overloads Public Shared Function CreateCollection(sourceList As v2UserAuth.CTrackInfoCollection) As V40.CTrackInfoCollection

			' The v23 and v30 collections are temporary; only the v40 collection built from obj30
			' is returned.
			Dim obj23 As V23.CTrackInfoCollection = V20Convert.UserAuth.CTrack.CreateCollection(sourceList)
			Dim obj30 As V30.CTrackInfoCollection = V23Convert.UserAuth.CTrack.CreateCollection(obj23)
			CreateCollection = V30Convert.UserAuth.CTrack.CreateCollection(obj30)

		End Function

		''' <summary>
		''' Move collection (v20->v40)
		''' </summary>
		Overloads Public Shared Function MoveCollection(sourceList As v2UserAuth.CTrackInfoCollection,
			ByRef destList As V40.CTrackInfoCollection, intStartIndex As Integer) As Integer

			' Nesting the two CreateCollection calls converts every v20 item to v30 before the
			' move, so an exception in these steps is raised before destList is touched.
			Dim obj30 As V30.CTrackInfoCollection = V23Convert.UserAuth.CTrack.CreateCollection(
				V20Convert.UserAuth.CTrack.CreateCollection(sourceList))
			' How intStartIndex is applied, and the integer result, both come from the v30->v40
			' MoveCollection, whose value this method returns unchanged.
			MoveCollection = V30Convert.UserAuth.CTrack.MoveCollection(obj30, destList, intStartIndex)

		End Function

		''' <summary>
		''' Convert item (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertItem(source As v2UserAuth.CTrackInfo, dest As V40.CTrackInfo) As V40.CTrackInfo

			' v20->v23
			' NOTE: Param v23 is passed Nothing to use default value of v23 if there are some item are ADDED in v23 but they don't exist on v20
			Dim objV23 As V23.CTrackInfo = V20Convert.UserAuth.CTrack.ConvertItem(source, Nothing)

			' v23->v30
			Dim cont30 As V30.CTrackInfo =
			V23Convert.UserAuth.CTrack.ConvertItem(objV23, Nothing)

			' v30->v40
			Return V30Convert.UserAuth.CTrack.ConvertItem(cont30, dest)

		End Function

		''' <summary>
		''' Convert track setting (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertTrackSetting(source As V2_Parameter.CTrackSetting,
			ByRef dest As V40Parameter.CTrackSetting) As V40Parameter.CTrackSetting

			' v20->v23
			Dim objV23 As V23.Parameter.CTrackSetting = Nothing
			' The v23 track setting comes from the return value; objV23 starts as Nothing and is
			' only the target handed to the converter.
			Dim contV23 As V23.Parameter.CTrackSetting = V20Convert.UserAuth.CTrack.ConvertTrackSetting(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.CTrackSetting = Nothing
			' The caller's dest enters the chain only after this step, in the v30->v40 call below.
			Dim contV30 As V30.Parameter.CTrackSetting = V23Convert.UserAuth.CTrack.ConvertTrackSetting(contV23, objV30)

			' v30->v40
			Return V30Convert.UserAuth.CTrack.ConvertTrackSetting(contV30, dest)

		End Function

		''' <summary>
		''' Convert type counter (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertTypeCounter(source As V2_Parameter.CTypeCounter,
			ByRef dest As V40Parameter.CTypeCounter) As V40Parameter.CTypeCounter

			' v20->v23
			Dim objV23 As V23.Parameter.CTypeCounter = Nothing
			' The type counter follows the same three steps as the track setting, each step
			' consuming the previous step's return value.
			Dim contV23 As V23.Parameter.CTypeCounter = V20Convert.UserAuth.CTrack.ConvertTypeCounter(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.CTypeCounter = Nothing
			Dim contV30 As V30.Parameter.CTypeCounter = V23Convert.UserAuth.CTrack.ConvertTypeCounter(contV23, objV30)

			' v30->v40
			Return V30Convert.UserAuth.CTrack.ConvertTypeCounter(contV30, dest)

		End Function

		''' <summary>
		''' Convert size counter (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertSizeCounter(source As V2_Parameter.CSizeCounter,
			ByRef dest As V40Parameter.CSizeCounter) As V40Parameter.CSizeCounter

			' v20->v23
			Dim objV23 As V23.Parameter.CSizeCounter = Nothing
			' The size counter is converted the same way, and neither intermediate counter
			' outlives the call.
			Dim contV23 As V23.Parameter.CSizeCounter = V20Convert.UserAuth.CTrack.ConvertSizeCounter(source, objV23)

			' v23->v30
			Dim objV30 As V30.Parameter.CSizeCounter = Nothing
			Dim contV30 As V30.Parameter.CSizeCounter = V23Convert.UserAuth.CTrack.ConvertSizeCounter(contV23, objV30)

			' v30->v40
			Return V30Convert.UserAuth.CTrack.ConvertSizeCounter(contV30, dest)

		End Function
	End Class
End Namespace
