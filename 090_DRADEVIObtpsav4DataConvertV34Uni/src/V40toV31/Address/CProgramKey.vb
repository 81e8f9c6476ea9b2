' Converts V40 program key data to the V31 model by passing each call unchanged to the same-named
' class under DataConvertV40.UnityToUnity.V40toV31.Address. Nothing is stored between calls.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' The compiler picks this overload for a whole collection and the one below for a single
        ''' entry. Both return whatever the called converter returns.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CProgramKeyCollection) As DataObjectV31.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CProgramKey) As DataObjectV31.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(source)
        End Function
    End Class
End Namespace
