' Converts V32 IP address filtering settings to V30 form by copying fields directly, with no
' intermediate format. ConvertItem fills the admission and rejection parts of dest. For each part
' it copies the enable flag and converts every address range through ConvertList, which builds a
' fresh V30 range from the index and the start and end addresses.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Namespace V32toV30.Admin
    ''' <summary>
    ''' IPアドレスフィルタリングを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリングの各項目を変換する
        ''' </summary>
        ''' <param name="source">変換元のIPアドレスフィルタリング設定</param>
        ''' <param name="dest">変換先のIPアドレスフィルタリング設定</param>
        ''' <returns>変換先のIPアドレスフィルタリング設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intCount As Integer = 0

            ' 変換先オブジェクトが空の場合、インスタンスを生成する
            If (dest Is Nothing) Then
                ' Because dest is ByRef, the new instance also replaces the caller's Nothing
                ' variable.
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' 許可オブジェクト
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the existing list, which is not cleared first, so a
                    ' dest that already holds ranges keeps them. With two source ranges the loop
                    ' runs for indexes 0 and 1 and adds two entries; with an empty list it runs 0
                    ' To -1 and adds none.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With

                ' 拒否オブジェクト
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' intCount is reused here, but the For statement resets it to 0, so the
                    ' admission loop has no effect on this one.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' フィルタリングアドレス範囲リストを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <returns>変換済みのリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' 戻り値のリストを確保する
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' 移し替える
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
