' Converts V612 group-abbreviation entries to V422 by copying each member by hand onto a defaulted
' V422 object, either one entry at a time or a whole collection in source order.
Namespace V612toV422.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' DataObjectV612のリストをV422のリストへ変換します
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection

        Dim tempList As New DataObjectV422.Device.Address.CGroupAbbrCollection

        For Each Item As DataObjectV612.Device.Address.CGroupAbbr In sourceList
            tempList.Add(Convert(Item))
        Next

        Return tempList

    End Function

    ''' <summary>
    ''' DataObjectV612からV422へ変換します。<BR/>
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <returns>変換後のデータ</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV422.Device.Address.CGroupAbbr()

        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' AbbrNoList is replaced with a new list and refilled with every source number in order,
        ' so the V422 entry never shares the V612 list.
        dest.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList()

        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next

        dest.Model = source.Model

        ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source, and
        ' dest.ReferLicence is not replaced here.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
