' Converts V612 CGroupAbbr entries, singly or as a whole collection, into V63 ones. The list
' overload converts every entry in source order with no filtering. The single overload starts from
' SetDefault(True), copies each field explicitly and maps the edit flag through
' Common.CCommon.GetEditFlag.
Namespace V612toV63.Address
    Public Class CGroupAbbr

#Region " Methods "

        ''' <summary>
        ''' 短縮宛先リストに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next item

            Return destList

        End Function

        ''' <summary>
        ''' 短縮宛先管理に変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr

            ' Fields not assigned below keep the values SetDefault(True) gave them.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo

            dest.Name = source.Name

            dest.SendGroup = source.SendGroup

            ' AbbrNoList is replaced with a new list and refilled string by string in source
            ' order, so dest never holds the source's list object; an empty source list yields an
            ' empty one.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter.CAbbrNoList
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next strAbbrNo

            dest.Model = source.Model

            ' All three ReferLicence values are copied from the source into dest's existing
            ' ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
