' Converts V40 network CIP filtering settings into the V53 form. ConvertItem copies the Admission
' and Rejection enable flags, and ConvertList turns each address range into a new V53 range.
Namespace V40toV53.Admin
Public Class CIPFiltering

#Region "Move Data 40 to 53"
    ''' <summary>
    ''' Fills dest in place, creating it when it is Nothing, and also returns it. Ranges are
    ''' appended, so any ranges dest already holds stay ahead of the converted ones.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            'Admission
            With .Admission

                'Item
                .IsEnable = source.Admission.IsEnable

                'List
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            'Rejection
            With .Rejection
                'item
                .IsEnable = source.Rejection.IsEnable
                'list
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a fresh V53 range on each call, so the V53 lists never share range objects with the
    ''' V40 data. Index, start and end are copied unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return dest
    End Function

#End Region

End Class

End Namespace
