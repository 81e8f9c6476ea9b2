' Converts V401 group short-dial entries into V612 ones, either one at a time or as a whole
' collection. The collection overload calls the single-entry overload for each entry in order.
' Each entry starts from V612 defaults and then gets its number, name, send group, member
' short-dial numbers, model and referral licence copied field by field, with EditFlag mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V401toV612.Common
Namespace V401toV612.Address

''' <summary>
''' グループ短縮（Device）の変換を定義します
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr

    ''' <summary>
    ''' CGroupAbbrコレクションへの変換(Device -> Editor)
    ''' </summary>
    ''' <param name="sourceList">短縮先Device</param>
    ''' <returns>短縮先Editor</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection

        ' There is no filtering, so the result has one entry per source entry, in the same order.
        Dim destList As New DataObjectV612.Device.Address.CGroupAbbrCollection

        For Each sourceGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(sourceGroupAbbr))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' CGroupAbbrオブジェクトへの変換(Device -> Editor)
    ''' </summary>
    ''' <param name="source">短縮先Device</param>
    ''' <returns>短縮先Editor</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV612.Device.Address.CGroupAbbr
        ' Defaults are set first, so any V612 member not assigned below keeps its default.
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        '================================================================================
        ' 20120328 Update
        ' AbbrNoListの構造が変わったため
        '================================================================================
        dest.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
        ' AbbrNoList was just replaced by a new CAbbrNoList, discarding whatever SetDefault put
        ' there. It is now filled with each source string in source order.
        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next
        dest.Model = source.Model
        ' All three licence values are copied from the source here, whereas CAbbr.ConvertItem
        ' fixes the mode and the group number.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        '================================================================================

        'EditFlagの変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
