' Converts track information, track collections, track settings, and type and size counters from
' the 3.22 object model to the 2.0 model. Every method runs the same chain: a 3.22-to-4.0
' converter, a 4.0-to-2.3 converter, then a 2.3-to-2.0 converter from the v2 conversion library.
' Where the calls are nested, the innermost call runs first, so the nesting fixes the stage order.
' Intermediate results live only in locals, and no state is kept between calls.
Option Explicit On
Option Strict On

Namespace V322toV20.UserAuth
	''' <summary>
	''' data conversion class
	''' </summary>
	Public Class CTrack

		''' <summary>
		''' Create new TrackInfo Collection
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
			' The whole source list passes through a 4.0 collection and then a 2.3 collection
			' before the 2.0 stage starts, so every stage's work grows with the list length.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			' The inner CreateCollection (3.22 to 4.0) is evaluated first. Its result becomes the
			' argument of the 4.0-to-2.3 CreateCollection.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList))
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(intermediate)
		End Function

		''' <summary>
		''' Move TrackInfo to TrackInfoCollection
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
										ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
										ByVal intStartIndex As Integer) As Integer
			' The source is first turned into a complete 2.3 collection by the same two
			' CreateCollection stages. Only the final stage moves items into destList.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.CreateCollection(sourceList))
			' destList and intStartIndex go straight to the 2.3-to-2.0 MoveCollection, so that
			' method decides what the start index means and what the returned Integer means.
			' destList is ByRef, so a replacement collection assigned there reaches the caller.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(intermediate, destList, intStartIndex)
		End Function

		''' <summary>
		''' Convert Track User Info
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, _
										   ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
										As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
			' Both inner stages receive Nothing as their destination, so the caller's dest object
			' is handed only to the last stage.
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
			' Nesting runs 3.22 to 4.0 first, and its output feeds the 4.0-to-2.3 ConvertItem in
			' the same expression.
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
			' dest is ByVal in this method, so even if the 2.0 converter assigns a new object to
			' its parameter, the caller's variable does not change. Callers must use the return
			' value.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(intermediate, dest)
		End Function

		''' <summary>
		''' Convert Track Setting
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
									As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
			' The locals are typed explicitly. With Option Strict On, handing a stage the wrong
			' version's type fails at compile time instead of at run time.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTrackSetting(v4Data, Nothing)
			' dest is ByRef and forwarded ByRef, so a new object created by the 2.0 stage replaces
			' the caller's reference.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(intermediate, dest)
		End Function

		''' <summary>
		''' Convert Type Counter
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
									   As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			' This uses the CTrack stage converters for type counters. CUser has a method with the
			' same name and the same parameter types that routes through the CUser stage classes,
			' so the two must not be swapped.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertTypeCounter(v4Data, Nothing)
			' Only the final stage receives the caller's dest. Both earlier stages were given
			' Nothing.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(intermediate, dest)
		End Function

		''' <summary>
		''' Convert size counter
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
									   As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			' This uses the CTrack stage converters for size counters. A method with the same
			' signature in CUser routes through different stage classes.
			Dim v4Data As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
			v4Data = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
			Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			intermediate = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CTrack.ConvertSizeCounter(v4Data, Nothing)
			' dest is forwarded ByRef, so any object the 2.0 stage assigns ends up in the caller's
			' variable.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(intermediate, dest)
		End Function

	End Class
End Namespace
