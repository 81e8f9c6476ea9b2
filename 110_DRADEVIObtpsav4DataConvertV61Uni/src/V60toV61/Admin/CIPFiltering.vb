' Converts V60 IP filtering settings to V61. The admission side and the rejection side each copy
' their enable flag and pass every address range through ConvertList, which builds one new V61
' range from the index and the start and end addresses.
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V60toV61.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As V60.Device.AdminSetting.Network.CIPFiltering _
                                       , ByRef dest As V61.Device.AdminSetting.Network.CIPFiltering _
                                      ) As V61.Device.AdminSetting.Network.CIPFiltering
        Dim loop1 As Integer = 0


        ' A Nothing dest gets a new object. With a given dest, the converted ranges are appended
        ' to whatever its lists already hold, since nothing is cleared first.
        If dest Is Nothing Then dest = New V61.Device.AdminSetting.Network.CIPFiltering
        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable

                For loop1 = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(loop1)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For loop1 = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(loop1)))
                Next
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Converts one address range entry into a newly created V61 object, so the V60 range passed in
    ''' is only read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As V61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New V61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList

    End Function
End Class
End Namespace
