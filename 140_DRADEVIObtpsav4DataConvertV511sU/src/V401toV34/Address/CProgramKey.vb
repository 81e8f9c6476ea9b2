' Converts V401 program-key data into V34 form for whole collections and for single keys. Each
' call is passed through unchanged to the matching Convert overload of the DataConvertV401
' V401toV34 CProgramKey class, and whatever it returns is returned.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V401toV34.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV34.Device.Address.CProgramKeyCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Address.CProgramKey.Convert(sourceList)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV34.Device.Address.CProgramKey

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Address.CProgramKey.Convert(source)

        End Function

    End Class
End Namespace
