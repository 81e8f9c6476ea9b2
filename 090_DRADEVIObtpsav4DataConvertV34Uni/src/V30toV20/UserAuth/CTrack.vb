' Converts user-tracking collections, single tracking entries, the track setting, and the type and
' size counters from V30 to V20. Most methods chain the v4 V30toV23 converter and the v2 V23toV20
' converter, with the V23 object living only between the two calls. MoveCollection alone calls the
' v3 V30toV20 converter directly. Single-object methods start the V23 step from Nothing and hand
' the caller's dest only to the second step.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth

Namespace V30toV20.UserAuth
''' <summary>
''' Tracking collections, counters and settings, converted from V30 to V20. Partly qualified names
''' such as v2, v3 and v4 resolve against the enclosing DRADEVIO.bt.psa namespace.
''' </summary>
Public Class CTrack
#Region "EUserCreate"
	''' <summary>
	''' The complete V23 collection is built from sourceList before the V23toV20 step starts, and
	''' that step then returns a new V20 collection.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
		Dim ret As v2.DataObject.Device.UserAuth.CTrackInfoCollection
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23Ret)
		Return ret
	End Function

	''' <summary>
	''' This skips the V23 stage. sourceList, destList and intStartIndex go unchanged to the v3
	''' V30toV20 converter, and its Integer is returned as is. Because destList is ByRef, a list
	''' that converter assigns reaches the caller. CUser.MoveCollection goes through V23 instead.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
		Dim i As integer
		i = v3.DataConvertV30.UnityToUnity.V30toV20.UserAuth.CTrack.MoveCollection (sourceList,destlist,intstartindex)
		Return i
	End Function

	''' <summary>
	''' Unlike the setting and counter methods, dest is taken ByVal here. The caller sees the
	''' converted entry only through the return value, and any reassignment of dest inside the
	''' V23toV20 step stays local.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
		Dim ret As v2.DataObject.Device.UserAuth.CTrackInfo
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23Ret, dest)
		Return ret
	End Function

#End Region

#Region "EExtend"
	Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
		Dim v23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
		' All three EExtend methods share this shape: a Nothing V23 destination for the first
		' step, and the caller's ByRef dest forwarded to the second, so a V20 object assigned
		' there reaches the caller.
		v23Ret = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, v23Dest)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23Ret, dest)
		Return ret
	End Function

	Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
		Dim v23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
		v23Ret = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, v23Dest)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23Ret, dest)
		Return ret
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
		Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
		Dim v23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
		v23Ret = v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, v23Dest)
		ret = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23Ret, dest)
		Return ret
	End Function

#End Region
End Class
End Namespace
