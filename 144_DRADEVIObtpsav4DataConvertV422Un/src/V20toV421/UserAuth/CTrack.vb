' Converts track records and their setting and counter parameters from the v2 data objects to the
' v4.21 ones by chaining three existing converters in order: v2 to v23, v23 to v30, then v30 to
' v421. Every method only forwards data through that chain and changes nothing between stages. The
' two early stages always receive Nothing as their destination, and the caller's dest or destList
' is handed only to the final stage. The class holds no state, so calls are independent and can be
' made in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Namespace V20toV421.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Builds a new v4.21 collection in two steps: the whole v2 list is first lifted to a complete
    ''' v30 collection through two collection passes, and the v30-to-v421 CreateCollection then
    ''' produces the result held in ret_160.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
        Dim ret_160 As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
        Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        ret_160 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.CreateCollection(srcv30)
        Return ret_160
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this writes into the caller's existing destList starting at
    ''' intStartIndex. The source is still converted to a full v30 collection first, and the Integer
    ''' result is passed back unchanged from the final stage's MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim srcv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.MoveCollection(srcv30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Read the chain from the inside out: the innermost call converts source to v23, the middle
    ''' call converts that to v30, and only the outer call receives dest. Because dest is ByVal
    ''' here, a replacement made by the final stage would not reach the caller's variable, so
    ''' callers should use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertItem(
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Same three-stage chain for one track setting. dest is ByRef, but this method never assigns
    ''' it; whether the caller's variable gets replaced depends only on the v30-to-v421 stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' Type-counter and size-counter conversion use the identical chain. The intermediate v23 and
    ''' v30 objects exist only inside the call expression and are never kept.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertTypeCounter(
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(
               DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth.CTrack.ConvertSizeCounter(
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(
               DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
