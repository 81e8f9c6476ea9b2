' Converts V50 track data to the V20 object model by passing each value through three converters
' in order: V50 to V30, V30 to V23, then V23 to V20. Every method has this shape, so each
' intermediate object is newly built and only the last converter receives the caller's dest or
' destList. The class holds no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
Public Class CTrack

	Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' Nested calls run innermost first: the V50 list becomes a V30 collection, that becomes a
        ' V23 collection, and the result is turned into a V20 collection.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmp1)
    End Function

	Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The whole source is converted with CreateCollection first, and the V50 to V30 step of
        ' that converts every item whatever its EditFlag. Choosing which items land in destList,
        ' starting at intStartIndex, is left to the V23 to V20 MoveCollection, whose count is
        ' returned as is.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmp1,destList,intStartIndex)
    End Function

	Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
        ' Both intermediate steps get Nothing as dest, so they build new objects; a Nothing source
        ' makes the V50 to V30 step return Nothing, which is handed on to the next step.
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source,nothing),nothing)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmp1,dest)
    End Function

	Public Shared Function ConvertTrackSetting(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = nothing
        ' tmp2 starts as Nothing and is passed ByRef, so the V50 to V30 step creates the V30
        ' setting; tmp3 plays the same role for the V23 step.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(tmp,tmp2)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmp1,dest)
    End Function

	Public Shared Function ConvertTypeCounter(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = nothing
        ' At the V30 step a new counter is created with CounterType and Count copied as they are.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(tmp,tmp2)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmp1,dest)
    End Function
	Public Shared Function ConvertSizeCounter(ByVal source as bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest as bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim tmp As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
        Dim tmp1 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmp2 as bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = nothing
        ' At the V30 step a new size counter is created with SizeCode and Count copied as they
        ' are.
        tmp2 = DataConvertV63.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(tmp,tmp2)
        Dim tmp3 as bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        tmp1 = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmp2,tmp3)
        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmp1,dest)
    End Function
End Class
End Namespace
