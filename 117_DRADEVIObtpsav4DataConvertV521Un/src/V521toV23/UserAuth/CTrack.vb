' Converts track data from V521 to V23: track-info collections, single track-info items, and the
' track-setting, type-counter and size-counter parameters. Every method first runs the V521toV30
' converter to get a V30 intermediate, then hands it to the matching V30toV23 converter and
' returns that result. Nothing is shared between calls, so the methods can be used in any order.
Namespace V521toV23.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' CreateCollection has no destination, and the V23 collection comes entirely from the
            ' second stage.
            Dim wColV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V521toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(wColV30))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' The entire source list is converted to a V30 collection first. The V30toV23
            ' MoveCollection then places it into destList starting at intStartIndex, and its
            ' Integer result is returned as is.
            Dim wColV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V521toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(wColV30, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, so any replacement object created by the second stage is not
            ' written back to the caller's variable; read the result from the return value. The
            ' first stage is given a Nothing target.
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V521toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(wtmpV30, dest))
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' As in the other parameter converters, the V30 target starts as Nothing and only the
            ' caller's dest reaches the second stage.
            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V521toV30.UserAuth.CTrack.ConvertTrackSetting(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(wtmpV30, dest))
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V521toV30.UserAuth.CTrack.ConvertTypeCounter(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(wtmpV30, dest))
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim wdestV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V521toV30.UserAuth.CTrack.ConvertSizeCounter(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(wtmpV30, dest))
        End Function

    End Class
End Namespace
