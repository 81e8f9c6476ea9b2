' Converts v2 user-auth track data to the V50 model by chaining three existing converters,
' V20→V23, V23→V30 and then V30→V50, nesting the calls so each stage's output is the next stage's
' input. The class holds no state, and every method is a shared pass-through. The first two stages
' get Nothing as destination, so they build fresh intermediate objects. Only the final stage sees
' the caller's dest or destList, so those are the only caller objects a conversion can write into.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV50.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection

        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

    End Function

    ''' <summary>
    ''' The inner CreateCollection calls first convert the whole source into a new V30 collection.
    ''' Only the last stage places items into destList from intStartIndex on, and its integer result
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the other item converters in this class, dest is taken ByVal here, so the caller's
    ''' variable is never replaced. Use the returned object, which comes from the final stage.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo

        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

    End Function


    ''' <summary>
    ''' Track settings, type counters and size counters follow the same three-stage pattern. dest is
    ''' ByRef and is handed straight to the V30→V50 stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, _
                                          ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV71.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function


End Class
End Namespace
