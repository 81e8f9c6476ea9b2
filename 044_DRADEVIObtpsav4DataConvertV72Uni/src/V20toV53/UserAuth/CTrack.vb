' Converts V2 track data to V53 by chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters.
' Each method keeps no state, and the output of each stage is the input of the next. Only the last
' stage receives the caller's destination; the earlier stages are handed Nothing or take no
' destination at all.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.UserAuth


    Public Class CTrack
        'USECASE.sXGA.p003 Track
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' No destination is passed at any stage, so the collection returned by the V30-to-V53
            ' stage is returned as is.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(V30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The first two stages build intermediate collections with CreateCollection. Only the
            ' final stage moves the entries into destList, starting at intStartIndex, and its
            ' Integer result is passed straight back.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(V30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        'USECASE.sXGA.p003:Track
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
            ' dest is passed ByVal, so the caller sees the converted object only through the
            ' return value, even if the final stage replaces it.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(V30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                      ByRef dest As CTrackSetting) As CTrackSetting
            ' Uses the same chain as ConvertItem. The ByRef dest is forwarded only to the
            ' V30-to-V53 stage, so a reassignment there reaches the caller.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(V30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                   ByRef dest As CTypeCounter) As CTypeCounter
            ' The two earlier stages get Nothing as destination, and the caller's dest goes only
            ' to the final stage.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(V30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                   ByRef dest As CSizeCounter) As CSizeCounter
            ' Converted through the same three stages as the type counter, with only the last
            ' stage given the caller's dest.
            Return DataConvertV72.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(V30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function


    End Class
End Namespace
