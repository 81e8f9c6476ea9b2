' Converts IP filtering settings from V521 to V53. ConvertItem copies the enable switch of both
' the admission and rejection rules and appends a converted copy of each of their address ranges,
' built by ConvertList.
Namespace V521toV53.Admin
  Public Class CIPFiltering

    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
        ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering



      Dim intAddressList As Integer = 0
      ' When dest is supplied it is filled in place. Its existing address ranges are kept and the
      ' source ranges are added after them, because the lists are not cleared first.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering()
      End If

      With dest

        With .Admission
          .IsEnable = source.Admission.IsEnable
          ' An empty source list gives the range 0 To -1, so the loop body never runs.
          For intAddressList = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intAddressList)))
          Next intAddressList

        End With

        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          For intAddressList = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intAddressList)))
          Next intAddressList
        End With

      End With

      Return dest
    End Function


    Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      ' Each range becomes a new V53 object holding the same index and the same start and end
      ' addresses.
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

      With ret
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return ret
    End Function

  End Class
End Namespace
