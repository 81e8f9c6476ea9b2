Namespace V34toV30.Address
    Public Class CGroupAbbr
        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim destList03 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The collection returned by the v3.1 stage is held in destList03, and that is what
            ' the v3.0 stage converts.
            destList03 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(sourceList)
            'キャストした先の.net Ver2.0ではLINQが使えないので呪詛
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList03)

        End Function

        'v3.4->v3.0
        Public Shared Function Convert _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

            'v3.4->v3.0ではProperty数については違いはないので、強制型変換可能
            'にしようかと思ったけどキャストできないので呪詛
            Dim dest03 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(source)
            ' Does the same two steps as the list overload, but for one entry. The v3.1 object is
            ' only a local between the stages.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(dest03)

        End Function
    End Class
End Namespace
