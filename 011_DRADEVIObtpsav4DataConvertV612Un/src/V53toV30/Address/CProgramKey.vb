' Converts V53 program keys, one at a time or as a collection, into V30 form. It chains the
' V53toV31 and V31toV30 CProgramKey converters through the V31 type.
Namespace V53toV30.Address
Public Class CProgramKey
#Region " Conversion "


    '---- Convert list 
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

        Dim abbrList31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' This assignment replaces the New collection from the declaration, so the V31toV30 step
        ' receives exactly what V53toV31 Convert returned.
        abbrList31 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CProgramKey.Convert(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CProgramKey.Convert(abbrList31)
    End Function

    '---- Convert item 
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
        Dim dataObjectV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
        dataObjectV31 = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV31.Address.CProgramKey.Convert(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CProgramKey.Convert(dataObjectV31)
    End Function

#End Region
End Class
End Namespace
