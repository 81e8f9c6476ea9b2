' Converts V422 group destinations into V74 ones, either one at a time or as a whole collection
' that keeps the source order. Each entry starts from V74 defaults, takes its fields across, and
' has its EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4

Namespace V422toV74.Address
Public Class CGroupAbbr

    ''' <summary>グループ宛先情報のコレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元となる項目のコレクション</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection

        Dim dest As New DataObjectV74.Device.Address.CGroupAbbrCollection

        For Each s As DataObjectV422.Device.Address.CGroupAbbr In sourceList

            dest.Add(Convert(s))

        Next

        Return dest
    End Function

    ''' <summary>グループ宛先情報の変換を行う</summary>
    ''' <param name="source">変換元となる項目の1エントリ</param>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV74.Device.Address.CGroupAbbr

        ' Defaults are set first, so any V74 property not copied below keeps its default value.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new member list is built, so the V74 group holds its own list; members keep their
        ' order and any duplicates.
        dest.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList
        Dim strTemp As String
        For Each strTemp In source.AbbrNoList
            dest.AbbrNoList.Add(strTemp)
        Next

        ' 使途制限を合わせる
        dest.Model = source.Model
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
