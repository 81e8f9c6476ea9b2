' Converts V521 address book group entries (GroupAbbr) to V74, either a whole list or a single
' entry. Each entry starts from V74 defaults, then its fields and member numbers are copied
' explicitly, and the edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V521toV74.Common

Namespace V521toV74.Address

    ''' <summary>
    ''' アドレス帳グループ短縮(データタグ：GroupAbbr)を変換するクラス
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' V4.2.1 変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CGroupAbbrCollection) _
                                                As DataObjectV74.Device.Address.CGroupAbbrCollection
            ' One V74 entry per source entry, in source order, with no filtering.
            Dim Col As New DataObjectV74.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV521.Device.Address.CGroupAbbr In sourceList
                Col.Add(Convert(source))
            Next
            Return Col
        End Function

        ''' <summary>
        ''' V4.2.1 変換メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CGroupAbbr) _
                                                As DataObjectV74.Device.Address.CGroupAbbr

            Dim ret As New DataObjectV74.Device.Address.CGroupAbbr()
            ' Defaults go first, so any member not assigned below keeps its V74 default.
            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup

            ' A new list replaces the default one. Each member number string is added in source
            ' order, duplicates included, so the result does not share a list object with the
            ' source.
            ret.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList()
            For Each val As String In source.AbbrNoList
                ret.AbbrNoList.Add(val)
            Next

            ret.Model = source.Model

            ' Unlike CAbbr.ConvertItem, all three access settings here, group number included,
            ' come from the source.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

End Namespace
