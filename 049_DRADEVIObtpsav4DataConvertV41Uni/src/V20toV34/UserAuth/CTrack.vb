' Converts track records, track settings, and per-type and per-size counters from V20 to V34 by
' running each through three chained stage converters: V20 to V23, V23 to V30, then V30 to V34.
' Collection methods nest the three calls in one expression, innermost stage first. Item and
' parameter methods follow the same order with temporaries. MoveCollection copies through the
' first two stages and moves only at the last, handing the caller's destination list and start
' index to the V34 stage.
Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports CBaseObjP2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports CBaseObjP23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CBaseObjP3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports CBaseObjP4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V20toV34.UserAuth
	''' <summary>
	''' Class CTrack
	''' </summary>
	Public Class CTrack
		''' <summary>
		''' CreateCollection
		''' </summary>
		''' <param name="sourceList">The source list.</param>
		''' <returns>CBaseObj4.CTrackInfoCollection.</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CBaseObj2.CTrackInfoCollection) As CBaseObj4.CTrackInfoCollection
			' Evaluated inside out: sourceList goes into the V20toV23 copy, that collection feeds
			' the V23toV30 copy, and its result feeds the V30toV34 copy returned here.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function
		''' <summary>
		''' Returns whatever Integer the V30toV34 MoveCollection returns; destList is ByRef, so a
		''' list that stage assigns reaches the caller.
		''' </summary>
		Public Shared Function MoveCollection(
			ByVal sourceList As CBaseObj2.CTrackInfoCollection,
			ByRef destList As CBaseObj4.CTrackInfoCollection,
			ByVal intStartIndex As Integer
		) As Integer
			' The first two stages use CreateCollection, so sourceList only serves as a copy
			' source; only the final stage receives destList and intStartIndex.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function
		''' <summary>
		''' ConvertItem
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.CTrackInfo.</returns>
		Public Shared Function ConvertItem(ByVal source As CBaseObj2.CTrackInfo, ByVal dest As CBaseObj4.CTrackInfo) As CBaseObj4.CTrackInfo
			' Intermediate stages get Nothing as destination so each yields its own object; dest
			' is ByVal here, so a new object the V34 stage assigns to it reaches the caller only
			' through the return value.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CTrackSetting</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As CBaseObjP2.CTrackSetting, ByRef dest As CBaseObjP4.CTrackSetting) As CBaseObjP4.CTrackSetting
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CTrackSetting = Nothing
			' Each temporary starts as Nothing; the returned objConverted2to3 is the input of the
			' next stage.
			Dim objConverted2to3 As CBaseObjP23.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CTrackSetting = Nothing
			' This V23toV30 stage comes from DataConvertV41, the same library as the final stage,
			' while the first stage comes from v2.DataConvertV23.
			Dim objConverted3to4 As CBaseObjP3.CTrackSetting = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objConverted3to4, dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CTypeCounter</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As CBaseObjP2.CTypeCounter, ByRef dest As CBaseObjP4.CTypeCounter) As CBaseObjP4.CTypeCounter
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CTypeCounter = Nothing
			' Every stage here calls the CTrack converter. CUser in this namespace has a
			' same-named chain over the same parameter types that calls each stage's CUser
			' converter instead.
			Dim objConverted2to3 As CBaseObjP23.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CTypeCounter = Nothing
			' Its V30 result is handed on with the caller's dest to the final stage.
			Dim objConverted3to4 As CBaseObjP3.CTypeCounter = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objConverted3to4, dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CSizeCounter</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As CBaseObjP2.CSizeCounter, ByRef dest As CBaseObjP4.CSizeCounter) As CBaseObjP4.CSizeCounter
			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CSizeCounter = Nothing
			' Size counters follow the same three-stage chain as type counters, with each stage
			' called through CTrack.
			Dim objConverted2to3 As CBaseObjP23.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CSizeCounter = Nothing
			' Only objConverted3to4 and dest reach the V34 stage; the earlier temporaries are not
			' passed on.
			Dim objConverted3to4 As CBaseObjP3.CSizeCounter = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objConverted3to4, dest)
		End Function
	End Class
End Namespace
