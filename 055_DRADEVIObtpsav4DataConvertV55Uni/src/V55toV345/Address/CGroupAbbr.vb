' Converts group dial entries from V55 to V345 objects. The list overload passes each entry, in
' order, to the single-entry overload. That overload starts from SetDefault values, copies the
' fields one by one and maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Common

Namespace V55toV345.Address

Public Class CGroupAbbr

    ''' <summary>
    '''   グループダイヤルリストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV345.Device.Address.CGroupAbbrCollection

        Dim DestList As New DataObjectV345.Device.Address.CGroupAbbrCollection

        For Each Source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
            DestList.Add(Convert(Source))
        Next


        Return DestList

    End Function


    ''' <summary>
    '''   １つ分のグループダイヤルデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV345.Device.Address.CGroupAbbr

        Dim Dest As New DataObjectV345.Device.Address.CGroupAbbr()
        Dest.SetDefault(True)

        With Dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup

            'アドレス帳No
            .AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList()
            ' AbbrNoList is replaced by a new list and filled with each member number in source
            ' order, so the default list is discarded; an empty source list gives an empty one.
            For Each strAbbrNo As String In source.AbbrNoList
                .AbbrNoList.Add(strAbbrNo)
            Next

            .Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source here.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return Dest
    End Function


End Class

End Namespace
