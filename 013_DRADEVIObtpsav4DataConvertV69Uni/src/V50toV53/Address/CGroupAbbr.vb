' Converts V50 group abbreviated-address entries to V53, either a whole collection or a single
' item. The list overload creates a new collection and fills it through the item overload in
' source order. Each item starts from SetDefault(True), receives its members by explicit
' assignment, and ends with the edit flag mapped through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V50toV53.Common.CCommon


Namespace V50toV53.Address

Public Class CGroupAbbr
    '----------------------------------------------
    '   List、Itemの変換メソッド
    '----------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        With dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup

            ' A new member list is built and each source number string is appended in order, so
            ' the V53 entry holds its own list. An empty source list leaves it empty.
            .AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            Dim warpStr As String
            For Each warpStr In source.AbbrNoList
                .AbbrNoList.Add(warpStr)
            Next
        
            .Model = source.Model
            ' All three licence members come from the source here, including the mode and the
            ' group number.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            .EditFlag = GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

End Class
End Namespace
