Namespace V521toV31.Address
    ''' <summary>
    ''' V5.2.1のグループ宛先をV3.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループ宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' This is the collection overload. The V5.3 collection built by the first stage exists
            ' only as the argument of the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(V521toV53.Address.CGroupAbbr.Convert(sourceList))
        End Function

        ''' <summary>
        ''' グループ宛先を変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            ' The single-item overload runs the same two stages in the same order.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(V521toV53.Address.CGroupAbbr.Convert(source))
        End Function

    End Class
End Namespace
