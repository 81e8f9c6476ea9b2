' Converts a V34 IP filtering setting into the V53 one. ConvertItem copies the enable flag of the
' admission side and of the rejection side. It then passes each source address range through
' ConvertList and appends the result to the matching V53 list, keeping source order. ConvertList
' builds one new V53 range holding the index and the start and end addresses.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V34toV53.Admin
Public Class CIPFiltering

#Region "Class Method"


    ''' <summary>
    ''' 変換メソッド
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <param name="dest">Toデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim icount As Integer = 0

        ' A caller may pass Nothing to get a fresh object; because dest is ByRef, the caller's
        ' variable then refers to the new object, which is also returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            With .Admission
                ' 有効無効フラグ
                .IsEnable = source.Admission.IsEnable
                ' アドレス範囲
                For icount = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended, not replaced, so ranges a reused dest already held stay
                    ' in front; for example 2 existing plus 3 converted leaves 5.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(icount)))
                Next
            End With

            With .Rejection
                ' 有効無効フラグ
                .IsEnable = source.Rejection.IsEnable
                ' アドレス範囲
                For icount = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection list is filled only from the source rejection list, never from
                    ' the admission ranges.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(icount)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 変換メソッド
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call returns a new V53 range object.
        Dim totInfo As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With totInfo
            ' インデックス番号
            .Index = source.Index
            ' 開始IPアドレス
            .StartAddress = source.StartAddress
            ' 終了IPアドレス
            .EndAddress = source.EndAddress
        End With

        Return totInfo

    End Function
#End Region
End Class
End Namespace
