' Converts V41 group address-book entries to V611 ones by copying fields explicitly, either one
' entry at a time or a whole collection in order. Each new object first gets defaults from
' SetDefault(True), is then filled from the source, and has its edit flag mapped through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V41toV611.Common

Namespace V41toV611.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' デバイスのグループアドレス帳オブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
        Dim dest As New DataObjectV611.Device.Address.CGroupAbbrCollection
        For Each sourceItem As DataObjectV41.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(sourceItem))
        Next sourceItem
        Return dest
    End Function

    ''' <summary>
    ''' デバイスのグループアドレス帳オブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
        Dim destCGroupAbbr As New DataObjectV611.Device.Address.CGroupAbbr
        destCGroupAbbr.SetDefault(True)
        destCGroupAbbr.GroupAbbrNo = source.GroupAbbrNo
        destCGroupAbbr.Name = source.Name
        destCGroupAbbr.SendGroup = source.SendGroup
        ' AbbrNoList is replaced with a new list holding the same member numbers in the same
        ' order.
        destCGroupAbbr.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
        Dim index As String
        For Each index In source.AbbrNoList
            destCGroupAbbr.AbbrNoList.Add(index)
        Next index
        destCGroupAbbr.Model = source.Model
        ' All three ReferLicence values come from the source here, unlike the address-book
        ' conversion, which fixes two of them.
        destCGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        destCGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        destCGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        destCGroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return destCGroupAbbr
    End Function
End Class
End Namespace
