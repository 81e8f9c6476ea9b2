
' Converts V34 program-key address data to the V31 model, one key or a whole collection, by
' passing the argument unchanged to the same-named DataConvertV34 converter and returning its
' result.
Namespace V34toV31.Address
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' The compiler picks this overload for a collection argument; the returned collection
        ''' comes from the delegate as it is.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
