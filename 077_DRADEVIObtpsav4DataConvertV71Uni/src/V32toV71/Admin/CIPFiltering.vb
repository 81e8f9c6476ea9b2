' Converts IP filtering settings from v3.2 to v7.1. ConvertItem copies the enable flag of the
' admission and rejection sides and turns each of their address ranges into a new v7.1 range
' through ConvertList.
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V32toV71.Admin
    ''' <summary>
    ''' IPフィルタリングの変換を行います。
    ''' </summary>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0

            ' A Nothing dest gets a new object; a supplied one keeps its existing ranges, since
            ' the loops below only add.
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'v3.2では、ｸﾗｲｱﾝﾄ登録があるが、v4は機能が削除された
                'そのため、変換不可能であり、考慮せずConvertItemする
                'v3.2データの接続許可側の設定を、
                'v4の接続許可/拒否の接続許可側に設定、

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended in source order; an empty source list adds nothing,
                    ' leaving IsEnable as the only change on that side.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new range holding the source's Index, StartAddress and
            ' EndAddress, so dest never shares range objects with the source.
            Dim dest As New v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
