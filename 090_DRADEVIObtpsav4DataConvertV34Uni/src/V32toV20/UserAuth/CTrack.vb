' Converts track data from the V32 model to V20: track info lists, single track entries, track
' settings, and type and size counters. Every method chains the same three step converters, V32 to
' V30, V30 to V23 and V23 to V20, and each step's output feeds the next. Only the final V23-to-V20
' step receives the caller's destination object or list. Earlier steps get Nothing as their
' destination, or go through CreateCollection. No state is kept between calls, so the methods can
' be used in any order.
Imports DRADEVIO.bt.psa.v2
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV20.UserAuth
    Public Class CTrack
        ' CTrackInfoCollection
        Public Shared Function CreateCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection _
                       ) As DataObject.Device.UserAuth.CTrackInfoCollection
            ' The nested calls run inside out, so the V32 list passes through V30 and V23
            ' collections before the V20 collection is returned.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                        V30toV23.UserAuth.CTrack.CreateCollection( _
                        V32toV30.UserAuth.CTrack.CreateCollection( _
                        sourceList)))
        End Function
        Public Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer _
                       ) As Integer
            ' Converts the whole source list to V23 first. The V23-to-V20 MoveCollection then
            ' places the items into destList starting at intStartIndex, and its Integer result is
            ' passed back unchanged.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V32toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        ' CTrackInfo
        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, _
                        ByVal dest As DataObject.Device.UserAuth.CTrackInfo _
                       ) As DataObject.Device.UserAuth.CTrackInfo
            ' Unlike the other converters, dest is taken ByVal here. If the last step replaces it,
            ' the caller sees the new object only through the return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ' CTrackSetting
        Public Shared Function ConvertTrackSetting( _
                       ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                       ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting _
                      ) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function
        ' CTypeCounter
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter _
                       ) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function
        ' CSizeCounter
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter _
                       ) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
