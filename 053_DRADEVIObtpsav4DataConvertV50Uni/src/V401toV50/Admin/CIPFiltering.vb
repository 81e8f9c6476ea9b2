' Converts V4.01 IP filtering settings to V5.00. ConvertItem copies the enable flag of the
' admission rule and of the rejection rule, and it rebuilds each of their address ranges through
' ConvertList. ConvertList copies the index, start address and end address unchanged.
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DataV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DataV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DataV401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V401toV50.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataV401.CIPFiltering, _
                                          ByRef dest As DataV50.CIPFiltering) As DataV50.CIPFiltering
            Dim i As Integer = 0
            ' When a destination is passed in, nothing here clears its existing range lists first;
            ' converted ranges are added to whatever those lists already hold.
            If dest Is Nothing Then dest = New DataV50.CIPFiltering
            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Each call returns a new range object, and Index is copied as it is rather than
        ''' renumbered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataV401.Parameter.CFilteringAddressRange) As DataV50.Parameter.CFilteringAddressRange
            Dim destList As New DataV50.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class
End Namespace
