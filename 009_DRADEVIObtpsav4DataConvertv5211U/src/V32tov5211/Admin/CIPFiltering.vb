' Converts IP filtering settings from v3.2 to v5.2.1.1. ConvertItem copies the enable flag of the
' admission and rejection rule sets and hands each address range to ConvertList, which builds a
' fresh destination range.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network

Namespace V32tov5211.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            Dim intCount As Integer = 0

            If dest Is Nothing Then

                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the list dest already holds rather than replacing it,
                    ' so a reused dest keeps its earlier ranges ahead of these. An empty source
                    ' list runs zero iterations.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                    Next

                End With


                With .Rejection

                    .IsEnable = source.Rejection.IsEnable
                    ' intCount is reused from the admission loop; the For statement resets it to 0
                    ' here.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next

                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call makes a new range object, so destination ranges never share an instance
            ' with one another.
            Dim filteringAddressRange As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With filteringAddressRange

                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return filteringAddressRange

        End Function

    End Class

End Namespace
