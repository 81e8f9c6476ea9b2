' Converts IP filtering settings from the v6 model into the v7 model. ConvertItem copies the
' enable flag of both the admission and rejection rules and converts each address range through
' ConvertList, keeping index order.
Imports v6 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports v7 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V612toV65.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v6.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v7.Device.AdminSetting.Network.CIPFiltering) As v7.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A dest that is passed in is updated rather than replaced. Its range lists are
            ' appended to, so ranges it already holds stay in front of the converted ones.
            If dest Is Nothing Then dest = New v7.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the Index, StartAddress and EndAddress of one range into a new v7 object; the
        ''' values are passed through without any checking or reformatting.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v6.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v7.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As New v7.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
