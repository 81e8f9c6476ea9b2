' Converts IP address filtering settings, an allow list and a deny list of address ranges, from
' V521 to V611 objects. ConvertItem copies each list's enable flag and passes every range through
' ConvertList, which builds one new V611 range from Index, StartAddress and EndAddress.
Option Strict On

Imports Dev521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports Dev611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DevParam611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace V521toV611.Admin
    ''' <summary>
    ''' 管理者設定 ネットワーク設定 IPアドレスフィルタリング設定レイアウトデータ変換クラス。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CIPFiltering


        ''' <summary>
        ''' 登録メンバを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' 編集フラグは変換するが、変換後オブジェクトの初期内容のクリアは行わない
        ''' プロパティにCollectionを持つ場合、そのコレクションの初期クリアも行わない
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As Dev521.CIPFiltering, ByRef dest As Dev611.CIPFiltering) As Dev611.CIPFiltering
            Dim index As Integer = 0
            ' Given Nothing, a new object is made; given an existing one, its lists are appended
            ' to and never cleared.
            If dest Is Nothing Then dest = New Dev611.CIPFiltering
            With dest
                ' 許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after whatever dest already holds, in source order; e.g.
                    ' two source ranges added to a list holding one give three, and converting
                    ' twice into the same dest repeats them. An empty source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                ' 拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The deny list follows the same appending rule as the allow list.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 登録メンバを変換し、コレクションを作成して戻す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As Dev521.Parameter.CFilteringAddressRange) As Dev611.Parameter.CFilteringAddressRange
            ' Each call returns a separate new range object, so the V611 lists hold no V521
            ' objects.
            Dim retObj As New Dev611.Parameter.CFilteringAddressRange

            With retObj
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return retObj
        End Function
    End Class
End Namespace
