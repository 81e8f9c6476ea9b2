' Copies version 3.4 IP filtering settings into the version 3.0 object. ConvertItem fills the
' admission and rejection parts, and ConvertList builds each address range entry.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace V34toV30.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' A new destination is created when dest is Nothing, and because dest is ByRef the caller
        ''' receives it. Ranges are appended, not replaced, so entries already in dest's lists stay
        ''' and repeated calls add duplicates.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As V34DO.Network.CIPFiltering, _
                                    ByRef dest As V30DO.Network.CIPFiltering) As V30DO.Network.CIPFiltering
            Dim _Index As Integer = 0

            If dest Is Nothing Then dest = New V30DO.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With three source ranges, _Index runs from 0 to 2. With an empty list the
                    ' loop runs zero times.
                    For _Index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(_Index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For _Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(_Index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new object holding Index, StartAddress and EndAddress copied as they
        ''' are, so no value is checked or reformatted.
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As V34DO.Network.Parameter.CFilteringAddressRange) As V30DO.Network.Parameter.CFilteringAddressRange
            Dim destList As New V30DO.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            ConvertList = destList
        End Function
    End Class
End Namespace
