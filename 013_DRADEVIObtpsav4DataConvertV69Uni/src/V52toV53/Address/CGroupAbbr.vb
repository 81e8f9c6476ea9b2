' Converts V52 group address entries (CGroupAbbr) to V53 by copying fields explicitly, producing
' one new object per source entry in source order.
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V52toV53.Address
Public Class CGroupAbbr

    Public Shared Function Convert(sourceList As V52.Device.Address.CGroupAbbrCollection) As V53.Device.Address.CGroupAbbrCollection
        Dim dest As New V53.Device.Address.CGroupAbbrCollection
        For Each source As V52.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Starts from SetDefault(True) and then copies fields. AbbrNoList is replaced with a new list
    ''' holding the same strings in the same order, so the source and the result do not share that
    ''' list. Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source.
    ''' </summary>
    Public Shared Function Convert(source As V52.Device.Address.CGroupAbbr) As V53.Device.Address.CGroupAbbr
        Dim dest As New V53.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        dest.AbbrNoList = New CAbbrNoList
        For Each value As String In source.AbbrNoList
            dest.AbbrNoList.Add(value)
        Next
        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = V52toV53.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace
