' Converts V521 IP filtering settings to V612. ConvertItem copies the admission and rejection
' enable flags and turns each address range into a new V612 range through ConvertList.
Namespace V521toV612.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <param name="dest">destination data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim ind As Integer = 0
            ' A dest passed as Nothing is replaced by a new object, which also reaches the caller
            ' through ByRef; a supplied dest is reused.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            With dest
                '**********************************************'
                '    Convert CAdmission -- Start
                '**********************************************'
                With .Admission
                    ' Admission and Rejection are written into but not created, so dest must
                    ' already hold both.
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced. Ranges already on a reused dest stay
                    ' ahead of the copied ones, a second call adds them again, and an empty source
                    ' list adds nothing.
                    For ind = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(ind)))
                    Next
                End With
                '**********************************************'
                '    Convert CAdmission -- End
                '**********************************************'

                '**********************************************'
                '    Convert CRejection -- Start
                '**********************************************'
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection list follows the same append rule, in source order.
                    For ind = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(ind)))
                    Next
                End With
                '**********************************************'
                '    Convert CRejection -- End
                '**********************************************'
            End With
            Return dest
        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="sourceList">source data</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V612 object with Index, StartAddress and EndAddress copied
            ' unchanged; no address check or reordering is done here.
            Dim rtnValue As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With rtnValue
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return rtnValue
        End Function

    End Class
End Namespace
