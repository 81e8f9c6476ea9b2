' Copies a V66 IP filtering setting into a V53 one: ConvertItem carries over the enable flags of
' the admission and rejection parts, and turns each V66 address range into a new V53 range through
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V66toV53.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' V66のIPフィルタリング設定をV53に変換する
    ''' </summary>
    ''' <param name="source">変換元のV66のIPフィルタリング設定</param>
    ''' <returns>変換済みのV53のIPフィルタリング設定</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim intLoop As Integer = 0

        ' A Nothing dest is replaced by a new object, which the caller sees through ByRef; a given
        ' dest keeps its existing ranges, and the converted ones are appended after them.
        If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        With dest

            'アドミッション
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges keep their source order; an empty V66 list makes the loop run zero times.
                For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(intLoop)))
                Next
            End With
            'リジェクション
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(intLoop)))
                Next
            End With

        End With

        Return dest

    End Function

    Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call makes a fresh V53 range that holds the V66 index, start address and end
        ' address unchanged.
        Dim dest As New v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return dest

    End Function

End Class
End Namespace
