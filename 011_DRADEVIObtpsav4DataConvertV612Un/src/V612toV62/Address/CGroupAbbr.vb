' Converts group abbreviation entries from V612 to V62. The collection overload passes every
' entry, in order, to the item overload, which starts from SetDefault values and then copies each
' field explicitly.
Option Strict Off
Option Explicit On

Namespace V612toV62.Address
Public Class CGroupAbbr


    ''' <summary>
    ''' コレクションインスタンスの変換処理
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクションインスタンス</param>
    ''' <returns>出力先コレクションインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV62.Device.Address.CGroupAbbrCollection

        Dim destList As New DataObjectV62.Device.Address.CGroupAbbrCollection

        Dim source As DataObjectV612.Device.Address.CGroupAbbr

        For Each source In sourceList

            destList.Add(Convert(source))

        Next

        Return destList

    End Function

    ''' <summary>
    ''' インスタンスの変換処理
    ''' </summary>
    ''' <param name="source">コピー元インスタンス</param>
    ''' <returns>出力先インスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV62.Device.Address.CGroupAbbr

        ' The ReferLicence assignments below write into the object dest holds after SetDefault;
        ' none is created in this method.
        Dim dest As New DataObjectV62.Device.Address.CGroupAbbr

        'デフォルト設定
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' The defaulted member list is replaced by a fresh list holding each source number in
        ' source order, so no default members survive. An empty source list gives an empty list.
        dest.AbbrNoList = New DataObjectV62.Device.Address.Parameter.CAbbrNoList
        Dim abbrNo As String

        For Each abbrNo In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next

        dest.Model = source.Model
        ' All three ReferLicence values come from the source unchanged, unlike CAbbr.ConvertItem,
        ' which forces "Level" and "0".
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        dest.EditFlag = V612toV62.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
