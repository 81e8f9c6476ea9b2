' Copies V50 IP filtering settings into a V30 object. The admission and rejection sections each
' get their enable flag and a V30 copy of every address range, built by ConvertList.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports V30O = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V50O = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V50toV30.Admin
    '*******************************************************************************
    '[Summary]
    '   VdUnitڐ
    '*******************************************************************************/
    Public Class CIPFiltering

        '******************************************************************************
        '$[oR[h`FCIPFiltering
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCIPFiltering
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertItem(source As V50O.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As V30O.Device.AdminSetting.Network.CIPFiltering) As V30O.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0
            ' A caller may pass Nothing to get a new V30 object, or pass an existing one to be
            ' filled in place; either way the same object is also returned.
            If dest Is Nothing Then
                dest = New V30O.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any already in the target list rather than
                    ' replacing them. An empty source list (Count 0) gives a loop from 0 to -1
                    ' that adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(V50toV30.Admin.CIPFiltering.ConvertList(source.Admission.AddressRangeList(index)))
                    Next index
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges are copied in source order, with the same append behaviour
                    ' as the admission ranges.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(V50toV30.Admin.CIPFiltering.ConvertList(source.Rejection.AddressRangeList(index)))
                    Next index
                End With
            End With

            Return dest
        End Function

        '******************************************************************************
        '$[oR[h`FCIPFiltering
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCFilteringAddressRange
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertList(sourceList As V50O.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' Index, start address and end address are copied as they are into a new range object,
            ' with no check or reformatting of the address values.
            Return New CFilteringAddressRange() With {
            .Index = sourceList.Index,
            .StartAddress = sourceList.StartAddress,
            .EndAddress = sourceList.EndAddress
           }
        End Function

    End Class

End Namespace
