' Converts V42 group abbreviated-registration entries into V54 entries, one at a time or as a
' whole collection kept in source order. Each entry starts from SetDefault(True), then receives
' the copied fields, a rebuilt member-number list and a translated edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV4

Namespace V42toV54.Address
''' <summary>
''' グループ短縮登録情報への変換を行う処理群
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' グループ短縮登録情報をセットで変換します
    ''' </summary>
    ''' <param name="sourceList">変換元のセット情報</param>
    ''' <returns>変換済みのセット情報</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV42.Device.Address.CGroupAbbrCollection) _
                                    As v4.DataObjectV54.Device.Address.CGroupAbbrCollection
        Dim destList As New v4.DataObjectV54.Device.Address.CGroupAbbrCollection

        For Each sourceItem As V4.DataObjectV42.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(sourceItem))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' グループ短縮登録情報を変換します
    ''' </summary>
    ''' <param name="source">変換元の情報</param>
    ''' <returns>変換済みの情報</returns>
    Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr
        Dim destination As New v4.DataObjectV54.Device.Address.CGroupAbbr

        destination.SetDefault(True)

        With destination
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup

            ' A new CAbbrNoList is filled string by string, so the V54 entry does not share the
            ' V42 list; order is kept, and an empty source list gives an empty list.
            .AbbrNoList = New v4.DataObjectV54.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                .AbbrNoList.Add(abbrNo)
            Next

            .Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three reference-licence fields are copied from the
            ' source.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return destination

    End Function

End Class
End Namespace
