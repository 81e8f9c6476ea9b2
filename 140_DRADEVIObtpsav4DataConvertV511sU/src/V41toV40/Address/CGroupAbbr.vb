' Converts CGroupAbbr data from DataObjectV41 to DataObjectV40, either as a whole collection or as
' a single entry. It forwards each call to the same-named class in
' DataConvertV41.UnityToUnity.V41toV40.Address and returns its result unchanged, keeping no state
' of its own.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V41toV40.Address

    Public Class CGroupAbbr


        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CGroupAbbr.Convert(source)
        End Function


    End Class

End Namespace
