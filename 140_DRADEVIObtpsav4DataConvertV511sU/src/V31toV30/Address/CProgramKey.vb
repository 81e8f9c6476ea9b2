
' Converts V31 program-key address data to the V30 model, one key or a whole collection, by
' passing the argument unchanged to the same-named DataConvertV31 converter and returning its
' result.
Namespace V31toV30.Address
    ''' <summary>
    ''' Forwards to the v3 DataConvertV31 class of the same name.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' The compiler picks this overload for a collection argument; the returned collection
        ''' comes from the delegate as it is.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
