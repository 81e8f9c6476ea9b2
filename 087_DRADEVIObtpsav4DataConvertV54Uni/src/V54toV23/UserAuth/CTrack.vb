' Converts tracking data from the V54 model to the V2.3 model, covering track info collections,
' single track entries, track settings, and type and size counters. Every method nests a V54 to
' V30 call from DataConvertV54 inside a V30 to V23 call from the DataConvertV30 library, so each
' V30 object exists only while that expression runs. The V54 to V30 stage is always given Nothing
' as its destination, and only the V30 to V23 stage receives the caller's dest or destList.
Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V54toV23.UserAuth
''' <summary>
''' Holds only Shared functions and no fields; each method is independent of the others.
''' </summary>
Public Class CTrack
	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) _
		As DataObject023.Device.UserAuth.CTrackInfoCollection

		' The whole source collection is converted into a new V30 collection first, and the V30 to
		' V23 stage then builds the V23 collection that is returned here.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
		   DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.CreateCollection(sourceList))

	End Function


	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, _
											ByRef destList As DataObject023.Device.UserAuth.CTrackInfoCollection, _
										   ByVal intStartIndex As Integer) As Integer

		' The source is first converted in full to a V30 collection, and the V30 to V23 stage then
		' moves it into destList starting at intStartIndex. The integer that stage returns comes
		' back unchanged.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
			DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, _
										ByVal dest As DataObject023.Device.UserAuth.CTrackInfo) As DataObject023.Device.UserAuth.CTrackInfo


		' Here dest is ByVal, unlike in the other methods, so if the final stage puts a different
		' object in its place the caller's variable does not change. Read the result from the
		' return value instead.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
		   DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, _
												ByRef dest As DataObject023.Device.UserAuth.Parameter.CTrackSetting) _
												As DataObject023.Device.UserAuth.Parameter.CTrackSetting

		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
		   DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
											  ByRef dest As DataObject023.Device.UserAuth.Parameter.CTypeCounter) _
											  As DataObject023.Device.UserAuth.Parameter.CTypeCounter

		' Counter conversions on this path go through the CTrack class of each stage; CUser has
		' its own ConvertTypeCounter and ConvertSizeCounter for the same types, which go through
		' each stage's CUser class.
		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
		   DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	''' コンバート
	''' </summary>
	''' ******************************************************************************
	Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
											  ByRef dest As DataObject023.Device.UserAuth.Parameter.CSizeCounter) _
											  As DataObject023.Device.UserAuth.Parameter.CSizeCounter

		Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
		   DataConvertV54.UnityToUnity.V54toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

	End Function

End Class
End Namespace
