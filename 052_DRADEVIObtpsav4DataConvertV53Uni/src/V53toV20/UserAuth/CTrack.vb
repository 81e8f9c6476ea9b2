' Converts user-authentication tracking data from V53 to V20: track info collections, single track
' entries, track settings, and type and size counters. Every method chains the V53-to-V30 and
' V30-to-V23 converters and then the V23-to-V20 converter, each stage consuming the previous
' output. Intermediate stages are always given Nothing as destination, so the caller's objects are
' reached only at the final stage. No state is shared between calls.
Namespace V53toV20.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' The V53 collection is converted in full at each stage, and the final V20 collection is
        ''' returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim vListV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim vListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim vListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            vListV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            vListV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(vListV30)
            vListV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(vListV23)
            CreateCollection = vListV20
        End Function
        ''' <summary>
        ''' The first two stages build complete intermediate collections from the whole source list.
        ''' Only the final stage moves items into destList, and intStartIndex and destList are used
        ''' there alone. The returned integer is whatever the V23-to-V20 MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim vListV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim vListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim vListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            vListV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            vListV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(vListV30)
            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(vListV23, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Here dest is ByVal, unlike the other single-item converters, so the final stage cannot
        ''' make the caller's variable refer to a different object. The caller should take the
        ''' converted entry from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(vDestV23, dest)

            ConvertItem = vDestV20
        End Function
        ''' <summary>
        ''' The track setting goes through the same chain, and the ByRef dest is handed unchanged to
        ''' the last stage, which may fill or replace it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(vDestV23, dest)

            ConvertTrackSetting = vDestV20
        End Function
        ''' <summary>
        ''' Type counters follow the same three stages; no Nothing check on dest is made here.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(vDestV23, dest)

            ConvertTypeCounter = vDestV20
        End Function
        ''' <summary>
        ''' Size counters follow the same three stages, with the caller's dest used only by the
        ''' V23-to-V20 stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(vDestV23, dest)

            ConvertSizeCounter = vDestV20
        End Function
    End Class

End Namespace
