' Converts user-authentication track data from the V72 object model down to the V20 model. It does
' this by chaining three existing converters in order: V72toV30, then V30toV23, then the V23toV20
' converter reached through the V23taV20 alias. Each public method mirrors one method of those
' stage converters and feeds each stage's output straight into the next, so no fields are mapped
' in this class itself. Only the final stage sees a caller-supplied destination; earlier stages
' receive Nothing or a freshly built collection. To change a field mapping, change the relevant
' stage converter, not this chain.
Imports V23taV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V72toV20.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' Each stage's CreateCollection result becomes the next stage's input, so the V30 and
            ' V23 collections exist only as temporaries inside this expression.
            Return V23taV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V72toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' The source is first converted into a complete V23 collection, and only then does
            ' V23toV20 MoveCollection place items into destList from intStartIndex; its Integer
            ' result is returned unchanged.
            Return V23taV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V72toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the destination for the V30 and V23 steps, so only the last
            ' step can write into the caller's dest object.
            Return V23taV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V72toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTrackSetting _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting = _
                    source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' dst starts as Nothing and is only the starting destination for the V72toV30 step;
            ' that step's return value, not dst, is what flows into V30toV23.
            dstFromV30 = V30toV23.UserAuth.CTrack.ConvertTrackSetting _
                        (V72toV30.UserAuth.CTrack.ConvertTrackSetting(src, dst), Nothing)

            ' dest is ByRef here and is handed to the last stage, so if that stage also takes it
            ' ByRef and replaces it, the caller's variable sees the replacement.
            Return V23taV20.UserAuth.CTrack.ConvertTrackSetting(dstFromV30, dest)
        End Function

        Public Shared Function ConvertTypeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter = _
            source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Same three-stage chain as ConvertTrackSetting, applied to the type counter, with
            ' Nothing as the V23 step's destination.
            dstFromV30 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V72toV30.UserAuth.CTrack.ConvertTypeCounter(src, dst), Nothing)

            Return V23taV20.UserAuth.CTrack.ConvertTypeCounter(dstFromV30, dest)
        End Function


        Public Shared Function ConvertSizeCounter _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter = _
            source
            Dim dst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            Dim dstFromV30 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Same chain for the size counter; the V72toV30 result is consumed directly, so dst is
            ' never read after the call.
            dstFromV30 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V72toV30.UserAuth.CTrack.ConvertSizeCounter(src, dst), Nothing)

            Return V23taV20.UserAuth.CTrack.ConvertSizeCounter(dstFromV30, dest)
        End Function
    End Class
End Namespace
