' Converts V511s network IP filtering settings to V72. ConvertItem copies the enable flag of the
' admission and rejection rules and turns each of their address ranges into a V72 range through
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter

Namespace V511stoV72.Admin
  Public Class CIPFiltering

    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
      Dim i As Integer = 0

      ' When dest is supplied, its existing objects are filled in place. Converted ranges are
      ' added after any ranges dest already holds, because the lists are not cleared first.
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering

      With dest
        With .Admission

          '接続可能なすべての機器からの入力
          .IsEnable = source.Admission.IsEnable
          ' Ranges keep their source order, and an empty source list adds nothing.
          For i = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
          Next
        End With

        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          For i = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
          Next
        End With
      End With
      Return dest

    End Function

    Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      ' Each call returns a new range with the same Index, StartAddress and EndAddress, copied as
      ' they are without checking that the start comes before the end.
      Dim data As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      With data
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return data

    End Function
  End Class

End Namespace
