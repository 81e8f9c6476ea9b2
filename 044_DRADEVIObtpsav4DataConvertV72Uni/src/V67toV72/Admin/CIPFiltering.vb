' Copies V67 IP filtering settings into a V72 filtering object. ConvertItem sets the enable flag
' of the admission and rejection sections and appends each address range, which ConvertList copies
' into a new V72 range object. It can fill a supplied dest or create one when given Nothing.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V67toV72.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim destIndex As Integer

            ' dest is ByRef, so an object created here is also handed back to the caller's
            ' variable.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any already in the dest list, since the list is
                    ' not cleared first. On a newly created dest the list ends up holding exactly
                    ' the source ranges, in source order. An empty source list adds nothing.
                    For destIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(destIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For destIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(destIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the Index, StartAddress and EndAddress of one range into a new V72 object, so the
        ''' result shares no object with the source.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim newFilteringAddressRange As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With newFilteringAddressRange
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return newFilteringAddressRange
        End Function
    End Class
End Namespace
