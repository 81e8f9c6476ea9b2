' Converts group abbreviation data from v31 back to v30, either as a whole collection or as a
' single entry. Both Convert overloads forward to
' DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr and return its result unchanged. The
' compiler chooses between them by whether a collection or an item is passed.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address

    ''' <summary>
    ''' Save from Ver V31 to V30
    ''' </summary>
    Public Class CGroupAbbr


        ''' <summary>
        ''' Convert list data.
        ''' </summary>
        ''' <returns>Convert data.</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' Convert item data.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function

    End Class
End Namespace
