' Converts V20 track records, their collections and their track-setting, type-counter and
' size-counter parameters to V53 by chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters.
' Every method first builds the V30 intermediate from the source. It then hands only that
' intermediate, plus the caller's destination, to the final hop, whose result is returned
' unchanged.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V20toV53.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' The first two hops build collections with CreateCollection, so only the final hop sees
    ''' destList and intStartIndex. The Integer that hop returns is passed straight back, so its
    ''' meaning is defined there.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
            destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other methods here, dest is ByVal. If the final hop replaces the object, the
    ''' caller's variable is not updated, so callers must use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
           DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' dest is ByRef and forwarded as is. If the final hop also takes it ByRef, an object that hop
    ''' assigns reaches the caller's variable too.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
          DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
          DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' This follows the same three-hop pattern as ConvertTrackSetting: the intermediate hops get
    ''' Nothing, so dest is not touched until the V30-to-V53 step.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Each hop's parameter is a version-specific type, so the hops must stay in this order for the
    ''' nested calls to type-check.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
         DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
