' Runs a two-stage chain for track information: V521toV53 first, then the V53-to-V4.1 converter.
Namespace V521toV41.UserAuth
    ''' <summary>
    ''' V5.2.1の集計情報をV4.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 集計情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' The first stage receives a fixed False as its second argument. The V4.1 stage takes
            ' only the collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.UserAuth.CTrack.CreateCollection(V521toV53.UserAuth.CTrack.CreateCollection(sourceList, False))
        End Function

    End Class
End Namespace
