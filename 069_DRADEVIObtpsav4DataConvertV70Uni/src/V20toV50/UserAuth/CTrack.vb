' Converts version-2 user-authentication track data into version-5.0 objects. It handles whole
' lists, single track records, and their track-setting, type-counter and size-counter parameters.
' Each method nests three existing one-step converters, V20→V23, then V23→V30, then V30→V50, so
' each stage's result feeds the next. Only the last stage sees the caller's destination object.
' The class holds no fields, so its shared methods keep no state between calls and need no call
' order.
Namespace V20toV50.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Every stage uses CreateCollection, so a new V50 collection is built from the whole
        ''' source list and no caller-supplied destination is involved.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
                    ) _
                )

        End Function

        Public Shared Function MoveCollection(
                                                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer
                                                        ) As Integer
            ' Only the last stage moves items. The first two stages bring the whole source up to a
            ' V30 collection with CreateCollection, then the V30→V50 MoveCollection places those
            ' items into destList from intStartIndex onward. Its Integer result comes back
            ' unchanged, and because destList is ByRef that stage may replace the caller's list
            ' reference.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
                    ),
                    destList,
                    intStartIndex _
                )
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so if the final stage substitutes a new
        ''' object the caller receives it only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                         ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo _
                                         ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
            ' The two inner stages get Nothing as their destination, so each yields an
            ' intermediate item; the caller's dest reaches only the V30→V50 call.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing),
                    Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
                                                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            ' Same chain as ConvertItem: the intermediate settings come from a Nothing
            ' destination, and the ByRef dest goes to the final stage, so any replacement it makes
            ' reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                    Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Intermediate counters come from a Nothing destination; only the V30→V50 stage gets
            ' the ByRef dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                    Nothing), _
                    dest)
        End Function

        Public Shared Function ConvertSizeCounter(
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for the size counter: the inner stages receive Nothing and the final
            ' stage receives dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
                    Nothing), _
                dest)
        End Function
    End Class
End Namespace
