' Copies IP address filtering settings from 4.1 to 3.0 directly, with no intermediate model.
' ConvertItem fills the admission and rejection parts of a destination, creating one if none is
' given. It calls ConvertList once per address range to build each 3.0 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CAdmin41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports CAdmin41Param = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports CAdmin30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports CAdmin30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V41toV30.Admin
    ''' <summary>
    ''' IPアドレスフィルタリング設定
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング設定転送
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As CAdmin41.CIPFiltering _
                                                  , ByRef dest As CAdmin30.CIPFiltering) As CAdmin30.CIPFiltering
            ' 宣言
            Dim index As Integer = 0

            ' dest is ByRef, so when Nothing is passed, the new object is also stored in the
            ' caller's variable, not just returned.
            If dest Is Nothing Then
                ' コレクション・パラメータ代行取得
                dest = New CAdmin30.CIPFiltering
            End If

            With dest
                ' IP Admission設定
                With .Admission
                    ' 使用有無
                    .IsEnable = source.Admission.IsEnable
                    ' リスト
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are added after whatever the destination list already holds, in
                        ' source order, and nothing is cleared first. An empty source list (Count
                        ' 0, so the loop runs 0 To -1) adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                ' IP Rejection設定
                With .Rejection
                    ' 使用有無
                    .IsEnable = source.Rejection.IsEnable
                    ' リスト
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges are handled the same way, reusing index after the
                        ' admission loop.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' IPアドレスフィルタリングアドレス範囲設定転送
        ''' </summary>
        ''' <param name="sourceList">転送元</param>
        ''' <returns>転送結果</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As CAdmin41Param.CFilteringAddressRange) As CAdmin30Param.CFilteringAddressRange
            ' パラメーター代行取得
            Dim param As New CAdmin30Param.CFilteringAddressRange
            With param
                ' 設定
                .Index = sourceList.Index
                ' Index is copied, not renumbered: a source range with Index 3 stays 3 even if it
                ' ends up first in the list.
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return param
        End Function
    End Class
End Namespace
