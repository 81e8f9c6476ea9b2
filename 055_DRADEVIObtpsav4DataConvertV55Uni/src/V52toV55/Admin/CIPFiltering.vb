' Converts V52 IP filtering settings to V55: the permit and reject sections each get their enable
' flag copied, and every address range is rebuilt as a new V55 object through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting

Namespace V52toV55.Admin
  Public Class CIPFiltering
    ''' <summary>
    ''' Ranges are appended to dest's existing lists rather than replacing them, so a dest that
    ''' already holds ranges keeps those ahead of the converted ones; dest is created when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering

      Dim i As Integer = 0
      If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
      With dest
        '進入許可
        With .Admission
          .IsEnable = source.Admission.IsEnable

          For i = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
          Next
        End With

        '進入拒否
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
    ''' Copies one range's index, start address and end address into a new V55 object, so the result
    ''' shares no object with the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


      Dim list As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      With list
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With
      Return list

    End Function
  End Class
End Namespace
