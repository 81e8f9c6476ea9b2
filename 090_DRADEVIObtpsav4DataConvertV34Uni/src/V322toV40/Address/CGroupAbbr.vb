' Exposes the V3.22-to-V4.0 group-abbreviation conversions in this namespace. Both Convert
' overloads pass their argument straight on and return the delegated result unchanged, so any
' change in behaviour belongs in the DataConvertV322 class.
Imports DRADEVIO.bt.psa.v3

Namespace V322toV40.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' The compiler picks this overload over the collection one by the static type of the
        ''' argument.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Address.CGroupAbbr.Convert(source)
        End Function
    End Class
End Namespace
