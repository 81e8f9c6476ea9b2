' Runs a two-stage chain for group addresses: V521toV53 first, then the V53-to-V5.0 converter.
Namespace V521toV50.Address
    ''' <summary>
    ''' V5.2.1のグループ宛先をV5.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループ宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection
            ' The V5.3 collection is only a temporary argument and is never kept.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Address.CGroupAbbr.Convert(V521toV53.Address.CGroupAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
