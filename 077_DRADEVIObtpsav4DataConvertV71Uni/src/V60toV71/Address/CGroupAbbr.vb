' Copies version 6.0 group registrations into new version 7.1 objects, one at a time or as a
' collection. The collection Convert keeps source order and count by calling the single-item
' Convert. That method applies defaults, copies the group fields, rebuilds the abbreviation-number
' list and copies the licence reference before mapping the edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V60toV71.Common
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V60toV71.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CGroupAbbrCollection) As V71.Device.Address.CGroupAbbrCollection
        Dim destList As V71.Device.Address.CGroupAbbrCollection = New V71.Device.Address.CGroupAbbrCollection

        For Each data As V60.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(data))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As V60.Device.Address.CGroupAbbr) As V71.Device.Address.CGroupAbbr
        Dim dest As V71.Device.Address.CGroupAbbr = New V71.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list is filled item by item, so the result does not share the source list; order
        ' and duplicates carry over.
        dest.AbbrNoList = New V71.Device.Address.Parameter.CAbbrNoList
        For Each data As String In source.AbbrNoList
            dest.AbbrNoList.Add(data)
        Next

        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
