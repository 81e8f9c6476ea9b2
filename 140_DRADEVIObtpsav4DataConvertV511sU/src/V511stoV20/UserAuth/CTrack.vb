' Converts authentication tracking data from V511s to V2.0 by routing every call through the V30
' and V23 converters. This covers track-info collections, single items, track settings and the
' type and size counters. Each method first builds a complete V23 value with Nothing as the
' intermediate destinations. Only after that does it hand that value to the V23-to-V20 converter,
' which alone receives the caller's destination or start index.
Imports v2OBJ = DRADEVIO.bt.psa.v2.DataObject
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v23CNV = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity


Namespace V511stoV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Returns a new V2.0 collection. The source is converted as a whole at each stage, not
        ''' item by item.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4OBJ.Device.UserAuth.CTrackInfoCollection) As v2OBJ.Device.UserAuth.CTrackInfoCollection
            Dim retV23 As v23OBJ.Device.UserAuth.CTrackInfoCollection
            Dim retV20 As v2OBJ.Device.UserAuth.CTrackInfoCollection

            retV23 = V30toV23.UserAuth.CTrack.CreateCollection(V511stoV30.UserAuth.CTrack.CreateCollection(sourceList))
            retV20 = v23CNV.V23toV20.UserAuth.CTrack.CreateCollection(retV23)

            Return retV20
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this writes into an existing V2.0 list starting at
        ''' intStartIndex. The meaning of the returned integer and its handling of the index range
        ''' come from the V23-to-V20 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4OBJ.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As v2OBJ.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim retV23 As v23OBJ.Device.UserAuth.CTrackInfoCollection
            Dim ret As Integer

            ' The full source list is first turned into a fresh V23 collection. The move into
            ' destList therefore happens only in the final step.
            retV23 = V30toV23.UserAuth.CTrack.CreateCollection(V511stoV30.UserAuth.CTrack.CreateCollection(sourceList))
            ret = v23CNV.V23toV20.UserAuth.CTrack.MoveCollection(retV23, destList, intStartIndex)

            Return ret
        End Function

        ''' <summary>
        ''' dest is ByVal here. If the final converter assigns a new object to it, the caller's
        ''' variable is not updated, so callers should use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4OBJ.Device.UserAuth.CTrackInfo, ByVal dest As v2OBJ.Device.UserAuth.CTrackInfo) As v2OBJ.Device.UserAuth.CTrackInfo
            Dim retV23 As v23OBJ.Device.UserAuth.CTrackInfo
            Dim retV20 As v2OBJ.Device.UserAuth.CTrackInfo

            ' The intermediate V30 and V23 items are created fresh because Nothing is passed as
            ' their destination.
            retV23 = V30toV23.UserAuth.CTrack.ConvertItem(V511stoV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CTrack.ConvertItem(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' dest is ByRef and is passed only to the V23-to-V20 step, so a replacement made there
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4OBJ.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2OBJ.Device.UserAuth.Parameter.CTrackSetting) As v2OBJ.Device.UserAuth.Parameter.CTrackSetting
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CTrackSetting
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CTrackSetting

            retV23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V511stoV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CTrack.ConvertTrackSetting(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' Same chain as ConvertTrackSetting, applied to the type counter parameter object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4OBJ.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As v2OBJ.Device.UserAuth.Parameter.CTypeCounter) As v2OBJ.Device.UserAuth.Parameter.CTypeCounter
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CTypeCounter
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CTypeCounter

            retV23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V511stoV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CTrack.ConvertTypeCounter(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' Same chain for the size counter. The caller's dest is touched only by the last
        ''' conversion step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4OBJ.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As v2OBJ.Device.UserAuth.Parameter.CSizeCounter) As v2OBJ.Device.UserAuth.Parameter.CSizeCounter
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CSizeCounter
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CSizeCounter

            retV23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V511stoV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CTrack.ConvertSizeCounter(retV23, dest)

            Return retV20
        End Function
    End Class
End Namespace
