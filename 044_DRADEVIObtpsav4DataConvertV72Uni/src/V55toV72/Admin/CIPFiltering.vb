' Converts a V55 IP filtering setting to the V72 form: the admission and rejection rules each keep
' their enable flag, and each address range passes through ConvertList.
Option Explicit On
Option Strict On
Option Compare Binary

Imports V55Network = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports V72Network = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network

Namespace V55toV72.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V55Network.CIPFiltering, ByRef dest As V72Network.CIPFiltering) As V72Network.CIPFiltering
            Dim index As Integer = 0
            ' A dest that is passed in keeps the ranges it already has, and the converted ranges
            ' are appended after them in source order.
            If dest Is Nothing Then
                dest = New V72Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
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

        ''' <summary>
        ''' Returns a new V72 range on each call, holding the source index and its start and end
        ''' addresses.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V55Network.Parameter.CFilteringAddressRange) As V72Network.Parameter.CFilteringAddressRange
            Dim CReturn As New V72Network.Parameter.CFilteringAddressRange
            CReturn.Index = sourceList.Index
            CReturn.StartAddress = sourceList.StartAddress
            CReturn.EndAddress = sourceList.EndAddress

            Return CReturn

        End Function

    End Class

End Namespace
