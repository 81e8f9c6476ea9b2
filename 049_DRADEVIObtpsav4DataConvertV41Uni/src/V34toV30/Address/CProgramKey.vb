' Converts v3.4 program keys to v3.0 through v3.1. Both overloads call the v3.4-to-v3.1 Convert
' and pass its output to the v3.1-to-v3.0 Convert, and neither keeps state.
Namespace V34toV30.Address
    Public Class CProgramKey
        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Dim destList03 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' destList03 ends up holding the v3.1 collection returned by the first stage. That
            ' collection is the input for the v3.0 conversion.
            destList03 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CProgramKey.Convert(sourceList)
            'キャストした先の.net Ver2.0ではLINQが使えないので呪詛
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList03)

        End Function

        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

            'v3.4->v3.0ではProperty数については違いはないので、強制型変換可能
            'にしようかと思ったけどキャストできないので呪詛
            Dim dest03 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CProgramKey.Convert(source)
            ' The single-key path mirrors the list path. The v3.1 key lives only in dest03, and
            ' the v3.0 key from the second stage is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest03)

        End Function
    End Class
End Namespace
