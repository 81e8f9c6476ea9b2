' Converts IP filtering settings from V612 to V322. ConvertItem copies the enable flag of both the
' admission and the rejection rule. It also converts each of their address ranges through
' ConvertList, which copies the index, start address and end address into a new V322 range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports asAlias = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network

Namespace V612toV322.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As asAlias.CIPFiltering) As asAlias.CIPFiltering
        Dim i As Integer = 0

        ' With Nothing a new object is created, and because dest is ByRef the caller's variable
        ' receives it too; a given dest is filled in place.
        If dest Is Nothing Then
            dest = New asAlias.CIPFiltering
        End If

        With dest
            With .Admission         'CAdmission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order after whatever dest already holds, so an
                ' existing dest keeps its earlier ranges. An empty source list adds nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With
            With .Rejection         'CRejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As asAlias.Parameter.CFilteringAddressRange
        Dim result As New asAlias.Parameter.CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result
    End Function

End Class
End Namespace
