' Converts V41 group CAbbr data into DataObjectV30 types, as a whole collection or as one entry.
' Both overloads forward to UnityToUnity.V41toV30.Address.CGroupAbbr.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V41toV30.Address

    Public Class CGroupAbbr

        Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' The return type is qualified in full because, inside this class, a bare CGroupAbbr means
        ''' the wrapper class.
        ''' </summary>
        Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CGroupAbbr.Convert(source)
        End Function
    End Class
End Namespace
