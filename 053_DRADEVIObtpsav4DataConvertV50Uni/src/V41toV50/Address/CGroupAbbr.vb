' Converts address-book group entries from V41 to V50, either singly or as a collection built by
' calling the single-item Convert for each source in order. Each group is copied field by field
' onto a V50 object first reset by SetDefault(True). Its edit flag is then mapped through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V41toV50.Address

Public Class CGroupAbbr

    ''' <summary>
    ''' CGroupAbbrコレクションをコピーする関数
    ''' 宛先は処理の中でインスタンス化する
    ''' 処理中では宛先のコレクションにコピーする
    ''' </summary>
    ''' <param name="sourceList">元となるCGroupAbbrクラスのコレクション</param>
    ''' <returns>CGroupAbbrクラスのコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV50.Device.Address.CGroupAbbrCollection

        ' No filtering takes place, so the result has one entry per source, in the same order.
        Dim destList As New DataObjectV50.Device.Address.CGroupAbbrCollection()

        For Each source As DataObjectV41.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV50.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV50.Device.Address.CGroupAbbr()
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled item by item, so the V50 group never shares the V41
        ' abbreviation number list; an empty source list leaves it empty.
        dest.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList

        'v1. [data convert asm]-[no product change]エラーの対応
        Dim strValue As String
        For Each strValue In source.AbbrNoList
            dest.AbbrNoList.Add(strValue)
        Next
        'End Section

        dest.Model = source.Model
        ' All three refer-licence fields come from the source, unlike CAbbr.ConvertItem, which
        ' fixes two of them.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        '2013.08.28
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dest

    End Function


End Class

End Namespace
