' Builds the V20 IP filtering object from the IPv6 admission and rejection settings of a V63 IP
' filtering object. It does not use the staged V63-to-V30-to-V23 chain that CIPFiltering uses.
' Instead it fills a new V23 object by hand and only then hands it to the V23-to-V20 converter.
Imports System
Namespace V63toV20.Admin
    '''<summary>
    '''CIPv6Filtering Conversion
    '''</summary>
    Public Class CIPv6Filtering
        ' IPv6フィルタリングはCIPFilteringに統合された
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V2.DataObject.Device.AdminSetting.Network.CIPFiltering) As V2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            Dim objectV23 As New V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The IPv6 data is written into the V23 object's Admission and Rejection parts, and
            ' anything not set here keeps the new object's defaults.
            With objectV23
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' An empty source list makes the loop run zero times. Ranges are appended in
                    ' source order, so three ranges become entries 0 to 2.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            dest = V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objectV23, dest)

            Return dest
        End Function ' ConvertItem

        ''' <param name="sourceList">変換元</param>
        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim oObjectV23 As New V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With oObjectV23
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return oObjectV23
        End Function ' ConvertList(Filtering-IPv6)

    End Class
End Namespace
