' Converts V55 IP filtering settings to V20 form. CIPFiltering chains the V55→V30, V30→V23 and
' V23→V20 converters. CIPv6Filtering instead builds a V23 object by hand from the source's IPv6
' admission and rejection lists, so it uses only the last, V23→V20, stage. Both classes finish in
' ConvV23toV20.CIPFiltering.ConvertItem, which receives the caller's dest.
Imports V55Network = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V20Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Admin
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.Admin
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V55toV20.Admin

  Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As V55Network.CIPFiltering, ByRef dest As V20Network.CIPFiltering) As V20Network.CIPFiltering
      Return ConvV23toV20.CIPFiltering.ConvertItem(ConvV30toV23.CIPFiltering.ConvertItem(ConvV55toV30.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As V55Network.Parameter.CFilteringAddressRange) As V20Network.Parameter.CFilteringAddressRange
      Return ConvV23toV20.CIPFiltering.ConvertList(ConvV30toV23.CIPFiltering.ConvertList(ConvV55toV30.CIPFiltering.ConvertList(sourceList)))
    End Function

  End Class

  Public Class CIPv6Filtering

    ''' <summary>
    ''' source, source.IPv6Admission and source.IPv6Rejection are dereferenced directly, so all of
    ''' them must be non-null. The IPv6 data is written into the V23 object's Admission and
    ''' Rejection parts before it is handed to the V23→V20 stage.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V55Network.CIPFiltering, ByRef dest As V20Network.CIPFiltering) As V20Network.CIPFiltering
      Dim i As Integer
      Dim iPV6Filtering As New V23Network.CIPFiltering()

      With iPV6Filtering
        With .Admission
          .IsEnable = source.IPv6Admission.IsEnable

          ' For an empty list, Count - 1 is -1, so the loop body is skipped and nothing is added.
          ' Otherwise each range is added in source order, and the same counter i is reused by the
          ' rejection loop below.
          For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(CIPv6Filtering.ConvertList(source.IPv6Admission.AddressRangeList(i)))
          Next
        End With

        With .Rejection
          .IsEnable = source.IPv6Rejection.IsEnable

          For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(CIPv6Filtering.ConvertList(source.IPv6Rejection.AddressRangeList(i)))
          Next
        End With
      End With

      Return ConvV23toV20.CIPFiltering.ConvertItem(iPV6Filtering, dest)
    End Function

    ''' <summary>
    ''' Copies only Index, StartAddress and EndAddress into a freshly created V23 range object. No
    ''' other field of the source range is carried over.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V55Network.Parameter.CFilteringAddressRange) As V23Network.Parameter.CFilteringAddressRange
      Dim oFilteringAddressRange As New V23Network.Parameter.CFilteringAddressRange()

      With oFilteringAddressRange
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return oFilteringAddressRange
    End Function

  End Class

End Namespace
