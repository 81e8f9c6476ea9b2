' Runs a two-stage chain for group addresses: V521toV53 first, then the V53-to-V4.1 converter.
Namespace V521toV41.Address
    ''' <summary>
    ''' V5.2.1のグループ宛先をV4.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループ宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection
            ' The V5.3 collection is only a temporary argument and is never kept.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Address.CGroupAbbr.Convert(V521toV53.Address.CGroupAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
