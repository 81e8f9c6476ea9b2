' Converts group-abbreviation address entries from the V401 data objects to their V421
' counterparts. The collection overload walks the source in order and passes each entry to the
' single-item overload, so the result keeps the source's count and order, and an empty source
' gives an empty collection.
Option Explicit On
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address


Namespace V401toV421.Address
Public Class CGroupAbbr

#Region "Medhod Area"

    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection

        Dim listResult As New DataObjectV421.Device.Address.CGroupAbbrCollection
        For Each oInfoOld As DataObjectV401.Device.Address.CGroupAbbr In sourceList
            listResult.Add(Convert(oInfoOld))
        Next

        Return listResult
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

        Dim Result As New DataObjectV421.Device.Address.CGroupAbbr()
        ' Defaults are applied first so that any member not copied below keeps its default value.
        Result.SetDefault(True)
        Result.GroupAbbrNo = source.GroupAbbrNo
        Result.Name = source.Name
        Result.SendGroup = source.SendGroup
        ' A new list is filled string by string, so the result does not share the source's list
        ' object.
        Result.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList()
        For Each strAbbr As String In source.AbbrNoList
            Result.AbbrNoList.Add(strAbbr)
        Next
        Result.Model = source.Model
        Result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        Result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        Result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' The two EditFlag enums are distinct types, so the value is mapped through GetEditFlag
        ' rather than assigned.
        Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return Result
    End Function

#End Region

End Class
End Namespace
