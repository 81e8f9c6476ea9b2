' Lifts v2 track-info data to the V53 model: whole collections, single items, track settings, and
' type and size counters. Each object is fed through the V20toV23, V23toV30 and V30toV53
' converters in that order. The methods share no state; each builds its intermediate V23 and V30
' objects fresh and passes Nothing, or a local that starts as Nothing, wherever a destination is
' required. Only the final step sees the caller's dest, destList or start index, so any rules
' about reusing or replacing those come from that step.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth

Namespace V20toV53.UserAuth
    Public Class CTrack

#Region "Create Collection"

        ''' <summary>
        ''' Converts the whole list at each stage rather than item by item. The V23 collection
        ''' produced first is the only input to the V23toV30 step, and that V30 collection is the
        ''' only input to the last step.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function


        ''' <summary>
        ''' Unlike CreateCollection, the last step here is MoveCollection, which receives destList
        ''' by reference together with intStartIndex. The Integer it returns is passed back
        ''' unchanged. The two earlier stages still use CreateCollection, so a full intermediate V30
        ''' copy of sourceList is built first.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                                    destList, intStartIndex)
        End Function


#End Region

#Region "Convert Item"

        ''' <summary>
        ''' dest is taken ByVal here, unlike in the other converters, so if the last step assigns a
        ''' new object to its parameter the caller's variable is not changed; read the return value
        ''' instead. The CType(Nothing, ...) casts give each inner call a typed Nothing, so each
        ''' call binds with a V23 or V30 CTrackInfo destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
                                                                                            source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo)), dest)

        End Function

        ''' <summary>
        ''' Track settings follow the same chain, with oTemp as a named local rather than a literal
        ''' Nothing for the middle step's destination.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                                                                            source, Nothing), oTemp), dest)

        End Function

        ''' <summary>
        ''' Converts one type-counter parameter through the three stages. The V53 object comes from
        ''' the last stage, which also receives the caller's dest by reference.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                                                                            source, Nothing), oTemp), dest)

        End Function

        ''' <summary>
        ''' Size counters use the identical pattern, with a V30 CSizeCounter local as the middle
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
                                                                                            source, Nothing), oTemp), dest)

        End Function

#End Region

    End Class
End Namespace
