' Converts V66 IP filtering settings to V61. ConvertItem copies the admission and rejection
' switches and appends each address range to the matching V61 list, after ConvertList turns it
' into a new V61 range.
Option Explicit On
Option Strict On


Namespace V66toV61.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' 個別データの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        Public Shared Function ConvertItem(source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                    Next
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Takes a single range and copies its Index, StartAddress and EndAddress into a new
        ''' object.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim Dest1 As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With Dest1
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return Dest1

        End Function
    End Class
End Namespace
