' Converts V60 IP-filtering settings, which hold an admission list and a rejection list of address
' ranges, to the V72 form. ConvertItem copies each side's enable flag and passes every range to
' ConvertList, which builds a new V72 range with the same index, start address and end address.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace V60toV72.Admin
    ''' <summary>
    ''' Classes that IP address filtering
    ''' </summary>
    Public Class CIPFiltering


        ''' <summary>
        ''' Convert class:IPFiltering to class:IPFiltering
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' dest is ByRef, so a caller passing a variable set to Nothing also receives the new
            ' object through that variable.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admission 
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to whatever dest.Admission.AddressRangeList already
                    ' holds, because the list is not cleared first. Converting into a dest that
                    ' has 2 ranges from a source that has 3 leaves 5. With an empty source list
                    ' the loop body never runs.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With
                'Rejection 
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' Rejection ranges follow the same append rule, independently of the Admission
                    ' side.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Convert List
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index is copied unchanged rather than renumbered, so ranges keep the source
            ' numbering even when they are appended after existing entries.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With _
            {.Index = sourceList.Index, _
             .StartAddress = sourceList.StartAddress, _
             .EndAddress = sourceList.EndAddress _
             }
        End Function

    End Class
End Namespace
