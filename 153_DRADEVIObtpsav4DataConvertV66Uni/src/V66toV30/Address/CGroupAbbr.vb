' Converts group abbreviation entries, singly or as a collection, from V66 to V30. It runs the
' V66-to-V31 converter and passes that result to the V31-to-V30 converter.
Imports CCommonV30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Common.CCommon

Namespace V66toV30.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destList As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        destList = V66toV31.Address.CGroupAbbr.Convert(sourceList)
        Return V31toV30.Address.CGroupAbbr.Convert(destList)
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim dest As v3.DataObjectV31.Device.Address.CGroupAbbr
        ' No fields are set in this class. Both steps are delegated, and the V31 object is only a
        ' local intermediate.
        dest = V66toV31.Address.CGroupAbbr.Convert(source)
        Return V31toV30.Address.CGroupAbbr.Convert(dest)
    End Function

End Class
End Namespace
