' Converts IP filtering settings from V64 to V611. For both the admission and the rejection rules,
' the enable flag is copied and every address range is converted by ConvertList and appended in
' source order.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityOrOriginal.Common.CTransferByReflection
Imports V64_010 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network
Imports V64_010P = DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter
Imports V611_010 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports V611_010P = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace V64toV611.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' When dest is Nothing, a new object is created and passed back through the ByRef
        ''' argument. With an existing dest, IsEnable is overwritten, but the converted ranges are
        ''' added after any ranges its lists already hold.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V64_010.CIPFiltering, ByRef dest As V611_010.CIPFiltering) As V611_010.CIPFiltering
            If dest Is Nothing Then
                dest = New V611_010.CIPFiltering
            End If
            Dim wObjectTo As V611_010.CIPFiltering = dest
            With wObjectTo
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty range list gives an upper bound of -1, so the loop body does not
                    ' run and the destination list is left as it was.
                    For i As Integer = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))

                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For j As Integer = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(j)))

                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts one range rather than a list, copying its index and its start and end addresses
        ''' into a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V64_010P.CFilteringAddressRange) As V611_010P.CFilteringAddressRange
            Dim wList As New V611_010P.CFilteringAddressRange
            With wList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return wList
        End Function


    End Class
End Namespace
