' Converts V31 program key entries to V30 form, for a whole collection or one entry. Both
' overloads pass their argument straight to the V31 converter library and return its result
' unchanged, so behavior on empty or missing input is whatever that library does.
Imports CProgramKey30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
Imports CProgramKey31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
Imports CProgramKeyCollection30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
Imports CProgramKeyCollection31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
Imports CProgramKeyConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey

Namespace V31toV30.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As CProgramKeyCollection31) As CProgramKeyCollection30
        Return CProgramKeyConverterV31.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As CProgramKey31) As CProgramKey30
        Return CProgramKeyConverterV31.Convert(source)
    End Function

End Class
End Namespace
