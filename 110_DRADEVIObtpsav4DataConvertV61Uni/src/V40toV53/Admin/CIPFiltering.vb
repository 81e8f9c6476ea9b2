' Turns a V40 IP filtering setting into the matching V53 object. ConvertItem sets both enable
' flags and converts each admission and rejection address range through ConvertList, one new V53
' range per source range.
Imports db = DRADEVIO.bt.psa.v4
Imports kmddb = DRADEVIO.bt.psa.v4

Namespace V40toV53.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Converted ranges are added after whatever dest already holds, never replacing it. For
    ''' example, 2 existing rejection ranges plus 1 from the source make 3.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As db.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As kmddb.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As kmddb.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
        ' variable gets it too.
        If dest Is Nothing Then dest = New kmddb.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' If the source list is empty, the bound Count - 1 is -1 and nothing is added.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next

            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next

            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal source As db.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As kmddb.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New kmddb.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest

    End Function


End Class
End Namespace
