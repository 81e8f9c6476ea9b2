' Converts address book group entries from V511s to V53 objects, either a whole list or a single
' entry. The list overload calls the item overload for every entry in source order, with no
' filtering. Each entry starts from SetDefault values, then has its fields copied explicitly,
' ending with EditFlag mapped through GetEditFlag.
Option Strict Off
Option Explicit On
Namespace V511stoV53.Address

''' <summary>アドレス帳名称一覧の変換クラス</summary>
''' <remarks></remarks>
Public Class CGroupAbbr
    '''<summary>
    ''' アドレス帳グループデータを変換します。
    ''' </summary>
    ''' <param name="sourceList">変換前リスト</param>
    ''' <returns>変換後リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As _
                    DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection) As  _
                    DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(item))
        Next

        Return destList

    End Function

    ''' <summary>1グループアドレス帳内容を変換します。</summary>
    ''' <param name="source">変換前 データ</param>
    ''' <returns>変換後 データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

        ' 値をデフォルトにする
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new member list replaces the one from SetDefault; numbers are appended in source order
        ' with duplicates kept, and an empty source list gives an empty list.
        dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList()
        For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
        Next
        dest.Model = source.Model


        ' All three licence fields are copied from the source here, whereas the address entry
        ' conversion fixes two of them.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        '個別に異なるもの.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class

End Namespace
