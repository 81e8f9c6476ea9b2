' Copies V322 IP filtering settings into V612 objects. Each setting has an admission block and a
' rejection block, and each block holds an enable flag plus a list of address ranges. ConvertItem
' treats both blocks the same way and hands each range to ConvertList.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Namespace V322toV612.Admin
    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' V322 → V612
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V612.Device.AdminSetting.Network.CIPFiltering) As V612.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Because dest is ByRef, a new object created here replaces the caller's Nothing.
            If dest Is Nothing Then
                dest = New V612.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing list, and nothing is cleared first. A
                    ' dest that already holds ranges keeps them, with the source ranges added
                    ' after them, and an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection ranges follow the same append rule and are kept in source
                    ' index order.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 設定リストのコピー
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As V322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A fresh object is built on every call. Index is copied as it is, so the V612 range
            ' numbering follows the source values, not the position in the list.
            Dim dest As New V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
