' Converts V612 network IP filtering settings into their V72 form, covering both the admission
' list and the rejection list. ConvertItem copies each list's enable flag and passes every address
' range through ConvertList. ConvertList builds a new V72 range carrying the same index, start
' address and end address.
Imports CDataSender = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports CDataDevice = DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V612toV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        '''     Convert the source information to dest
        ''' </summary>
        ''' <param name="source">Source to convert value from</param>
        ''' <param name="dest">Destination to convert value to</param>
        Public Shared Function ConvertItem(ByVal source As CDataDevice.AdminSetting.Network.CIPFiltering, ByRef dest As CDataSender.AdminSetting.Network.CIPFiltering) As CDataSender.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' With an existing dest, converted ranges are appended after its current entries
            ' without clearing them. For example, a dest holding 2 admission ranges and a source
            ' holding 3 ends up with 5.
            If dest Is Nothing Then dest = New CDataSender.AdminSetting.Network.CIPFiltering()
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''     Convert list  FilteringAddressRange
        ''' </summary>
        ''' <param name="sourceList">sourceList to convert value from</param>
        Public Shared Function ConvertList(ByVal sourceList As CDataDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As CDataSender.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index is copied unchanged rather than renumbered, so appended ranges keep their
            ' source indexes.
            Return New CDataSender.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress
            }
        End Function
    End Class
End Namespace
