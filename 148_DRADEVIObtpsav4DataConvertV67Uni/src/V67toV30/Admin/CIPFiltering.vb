' Copies V67 IP filtering settings into the V30 form. ConvertItem fills an admission block and a
' rejection block, each with an enable flag and a list of address ranges. ConvertList turns one
' V67 range into a new V30 range, which ConvertItem then appends.
Imports DRADEVIO.bt.psa.v3


Namespace V67toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intCnt As Integer

            ' dest is ByRef, so a newly created object is also handed back to the caller through
            ' the argument.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '---------------------------------------------------------------------------
                '　Admissionタグ
                '---------------------------------------------------------------------------
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended in source order to whatever list dest already holds. For
                    ' example, two source ranges added to a new dest give a list of exactly two.
                    ' An empty source list runs no iterations.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                    Next
                End With

                '---------------------------------------------------------------------------
                '　Rejectionタグ
                '---------------------------------------------------------------------------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' Rejection ranges are handled exactly like admission ranges and go only into
                    ' the rejection list.
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                    Next
                End With
            End With

            '---------------------------------------------------------------------------
            '　復帰
            '---------------------------------------------------------------------------
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call makes a new V30 range, so the source and the result share no range object.
            Dim dest As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            '---------------------------------------------------------------------------
            '　要素
            '---------------------------------------------------------------------------
            With dest
                .Index = sourceList.Index
                ' The addresses and the index are copied unchanged, with no check on their values
                ' or their order.
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            '---------------------------------------------------------------------------
            '　復帰
            '---------------------------------------------------------------------------
            Return dest

        End Function

    End Class
End Namespace
