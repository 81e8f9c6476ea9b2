Namespace V64toV74.Address
''' <summary>
''' Converts address group data from V64 to V74 objects.
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' 通信先グループデータコレクション変換ロジック
    ''' </summary>
    ''' <param name="sourceList">変換前通信先グループデータコレクション</param>
    ''' <returns>変換後通信先グループデータコレクション</returns>
    Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection

        ' Produces one V74 group per source group, in the same order, with nothing filtered.
        Dim destList As New DataObjectV74.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV64.Device.Address.CGroupAbbr In sourceList
            destList.Add(CGroupAbbr.Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' 通信先グループデータ変換ロジック
    ''' </summary>
    ''' <param name="source">変換前通信先グループデータ</param>
    ''' <returns>変換後通信先グループデータ</returns>
    Public Shared Function Convert(source As DataObjectV64.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV74.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list replaces the one from SetDefault, so only the source's entry numbers remain,
        ' in their order and with any duplicates.
        dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next
        dest.Model = source.Model
        ' Unlike address entries, groups keep all three reference licence values from the source.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = V64toV74.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
