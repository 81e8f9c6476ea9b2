' Converts program key entries from V72 to V30, one at a time or as a collection, by passing them
' through the V72toV31 converter and then the V31toV30 converter.
Imports V31taV30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV30
Imports V72taV31 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV31

Namespace V72toV30.Address

    Public Class CProgramKey

        Public Shared Function Convert _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' The V31 collection is complete before V31toV30 converts it, and that result is
            ' returned as is.
            Return V31taV30.Address.CProgramKey.Convert(V72taV31.Address.CProgramKey.Convert(sourceList))

        End Function

        Public Shared Function Convert _
            (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Return V31taV30.Address.CProgramKey.Convert(V72taV31.Address.CProgramKey.Convert(source))
        End Function

    End Class

End Namespace
