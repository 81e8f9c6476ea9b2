' Converts v345 program key data to v41. One Convert overload handles a whole collection and the
' other a single key. Both hand their argument unchanged to the same-named class under
' DataConvertV41.UnityToUnity.V345toV41.Address and return its result.
Namespace V345toV41.Address

Public Class CProgramKey

#Region "Convert Collection"
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CProgramKey.Convert(sourceList)
    End Function
#End Region
#Region "ICloneable Convert"
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CProgramKey.Convert(source)
    End Function
#End Region

End Class
End Namespace
