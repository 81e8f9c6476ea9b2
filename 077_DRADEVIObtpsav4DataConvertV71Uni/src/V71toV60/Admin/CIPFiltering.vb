' Converts V71 IP filtering settings into the V60 object, covering the admission side and the
' rejection side, each an enable flag plus a list of address ranges. ConvertItem copies each flag
' and converts each range through ConvertList. It creates the destination when Nothing is passed
' and hands it back both through the ByRef parameter and as the return value.
Namespace V71toV60.Admin

    Public Class CIPFiltering

#Region "Function"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering _
                   ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering

            Dim intCounter As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so ranges already in a passed-in
                    ' destination list stay ahead of the converted ones; an empty source list adds
                    ' nothing.
                    For intCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCounter)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCounter)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each range becomes a new V60 object with Index, StartAddress and EndAddress copied
            ' unchanged.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function
    
#End Region

    End Class

End Namespace
