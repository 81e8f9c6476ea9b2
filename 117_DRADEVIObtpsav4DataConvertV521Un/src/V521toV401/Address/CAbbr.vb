Namespace V521toV401.Address
    ''' <summary>
    ''' V5.2.1の短縮宛先をV4.0.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
            ' Uses the V521toV53 Convert, which keeps every entry, rather than CreateCollection,
            ' which drops entries whose send mode is NotRegistered.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV401.Address.CAbbr.Convert(V521toV53.Address.CAbbr.Convert(sourceList))
        End Function

    End Class
End Namespace
