' Copies group address-book entries one at a time into new objects of the same data type, and
' passes each edit flag through Common.CCommon.GetEditFlag. The list overload walks the source
' collection in order and hands each entry to the item overload, so the result has the same count
' and order as the source.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V52toV421.Address
Public Class CGroupAbbr

#Region "メンバー関数"

    '============================================================================================'
    '概要：グループアドレス帳機能リスト作成
    '機能：
    '引数：機能リスト
    '戻値：変換後の機能リスト
    '備考：
    '============================================================================================'
    Public Shared Function Convert( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    '============================================================================================'
    '概要：グループアドレス帳機能項目変換
    '機能：
    '引数：機能項目
    '戻値：変換後の機能項目
    '備考：
    '============================================================================================'
    Public Shared Function Convert( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr
        ' Defaults are applied before the copies, so every member not assigned below keeps its
        ' default value rather than the source's.
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled string by string, so the result does not share the
        ' source's AbbrNoList instance and a later edit to one leaves the other unchanged.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CAbbrNoList
        Dim intStrName As String
        For Each intStrName In source.AbbrNoList
            dest.AbbrNoList.Add(intStrName)
        Next
        dest.Model = source.Model
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

#End Region

End Class
End Namespace
