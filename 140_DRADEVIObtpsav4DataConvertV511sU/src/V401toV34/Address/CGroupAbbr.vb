' Converts V401 group-abbreviation data into V34 form, both as whole collections and as single
' entries. Each call is forwarded unchanged to the matching Convert overload of the
' DataConvertV401 V401toV34 implementation, and its result is returned.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V401toV34.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV34.Device.Address.CGroupAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Address.CGroupAbbr.Convert(sourceList)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV34.Device.Address.CGroupAbbr

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Address.CGroupAbbr.Convert(source)

        End Function

    End Class
End Namespace
