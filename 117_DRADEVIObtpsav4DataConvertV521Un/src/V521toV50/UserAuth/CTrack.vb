' Runs a two-stage chain for track information: V521toV53 first, then the V53-to-V5.0 converter.
Namespace V521toV50.UserAuth
    ''' <summary>
    ''' V5.2.1の集計情報をV5.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 集計情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
            ' Only the second stage receives oAppOption and IsMonochrome. The first stage gets the
            ' source list and a fixed False.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.UserAuth.CTrack.CreateCollection(V521toV53.UserAuth.CTrack.CreateCollection(sourceList, False), oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
