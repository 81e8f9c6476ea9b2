Namespace V521toV41.Address
    ''' <summary>
    ''' V5.2.1のプログラム宛先をV4.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラム宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection
            ' The V5.3 collection is only a temporary argument and is never kept.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Address.CProgramKey.Convert(V521toV53.Address.CProgramKey.Convert(sourceList))
        End Function

    End Class
End Namespace
