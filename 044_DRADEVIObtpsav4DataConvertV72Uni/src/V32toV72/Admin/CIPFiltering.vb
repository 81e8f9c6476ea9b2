' Converts the IP filtering network setting from V3.2 to V7.2. The admission and rejection rules
' each have their enable flag and address ranges copied, and ConvertList builds one V7.2 range per
' V3.2 range.
Namespace V32toV72.Admin

    ''' <summary>
    ''' Convert class of admin setting for IP Filtering.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' call from FrmAdminSetting 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object, which the caller also receives through
            ' ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the lists already held by dest rather than replacing
                    ' them. A reused dest therefore keeps its earlier ranges, and an empty source
                    ' list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V7.2 range from one V3.2 range, copying its index and its start and end
        ''' addresses unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With ret
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return ret
        End Function

    End Class

End Namespace
