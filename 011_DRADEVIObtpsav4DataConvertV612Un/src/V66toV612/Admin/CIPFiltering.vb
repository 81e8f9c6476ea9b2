Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common


Namespace V66toV612.Admin
''' <summary>
''' Carries the V66 IP filtering settings, its admission and rejection address ranges, over to V612.
''' </summary>
Public Class CIPFiltering

  ''' <summary>
  ''' Convert Top IPFiltering Item from unit of V66 to unit of V612.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="source">Source IPFiltering Item</param>
  ''' <param name="dest">Destination IPFiltering Item</param>
  ''' <returns>Destination IPFiltering Item</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering _
                                     ) _
                                     As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

    Dim i As Integer = 0

    If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

    With dest

      'Admission
      With .Admission

        .IsEnable = source.Admission.IsEnable

        ' Ranges are appended to what dest already holds, and the list is not cleared. A reused
        ' dest keeps its earlier ranges ahead of the new ones, and source order is kept.
        For i = 0 To source.Admission.AddressRangeList.Count - 1
          .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
        Next

      End With

      'Rejection
      With .Rejection

        ' Rejection follows the same rule as admission: the flag is copied and ranges are appended
        ' in order.
        .IsEnable = source.Rejection.IsEnable

        For i = 0 To source.Rejection.AddressRangeList.Count - 1
          .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
        Next

      End With

    End With

    Return dest

  End Function

  ''' <summary>
  ''' Convert FilteringAddressRange Collection from unit of V66 to unit of V612.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source FilteringAddressRange Collection</param>
  ''' <returns>Converted FilteringAddressRange Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                          As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

    ' Converts one range entry. Index and both addresses are copied as given.
    Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

    With destList

      .Index = sourceList.Index
      .StartAddress = sourceList.StartAddress
      .EndAddress = sourceList.EndAddress

    End With

    Return destList

  End Function

End Class
End Namespace
