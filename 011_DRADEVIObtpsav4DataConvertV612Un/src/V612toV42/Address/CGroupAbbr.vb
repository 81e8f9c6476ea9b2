' Converts V612 group entries into new V42 group entries, one for one and in source order, with no
' filtering. The list overload calls the single-item overload. That overload starts from
' SetDefault(True) and then copies the group number, name, send group, member numbers, model,
' reference licence values and mapped EditFlag one by one.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV42.Common

Namespace V612toV42.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' 短縮番号(グループ)リストを変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換した転送先リスト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV42.Device.Address.CGroupAbbrCollection
        Dim retList As DataObjectV42.Device.Address.CGroupAbbrCollection = _
            New DataObjectV42.Device.Address.CGroupAbbrCollection
        For Each source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
            retList.Add(Convert(source))
        Next

        Return retList
    End Function
    ''' <summary>
    ''' 短縮番号(グループ)を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換した転送先</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV42.Device.Address.CGroupAbbr
        ' Defaults come first, and then each member is overwritten explicitly. All three reference
        ' licence values are taken from the source here, unlike the CAbbr conversion, which fixes
        ' two of them.
        Dim dest As DataObjectV42.Device.Address.CGroupAbbr = New DataObjectV42.Device.Address.CGroupAbbr

        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' AbbrNoList is replaced by a new list, so the result holds exactly the source's member
        ' numbers in the same order, and any list SetDefault set up is discarded.
        dest.AbbrNoList = New DataObjectV42.Device.Address.Parameter.CAbbrNoList
        For Each no As String In source.AbbrNoList
            dest.AbbrNoList.Add(no)
        Next

        '  26/10/2011表示名称を変更する Start#272
        dest.Model = source.Model
        '  26/10/2011表示名称を変更する End
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' EditFlag is mapped from the V612 value by CCommon.GetEditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace
