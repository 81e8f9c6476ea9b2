' Copies V51 CIP filtering settings into the V61 object, for both admission and rejection. For
' each side, the enable flag is set, and each source address range is turned into a new V61 range
' by ConvertList and appended. ConvertItem creates the destination when given Nothing and hands it
' back both by reference and as its result.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V51toV61.Admin
Public Class CIPFiltering

  Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, _
                                     ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering

    Dim i As Integer = 0
    If dest Is Nothing Then
      dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
    End If

    With dest
      With .Admission
        .IsEnable = source.Admission.IsEnable
        ' Ranges are appended, not replaced, so a dest that already holds ranges keeps them and
        ' gets the source ranges after them; an empty source list adds nothing.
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

  Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

    Dim destList As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
    With destList
      .Index = sourceList.Index
      .StartAddress = sourceList.StartAddress
      .EndAddress = sourceList.EndAddress
    End With
    Return destList
  End Function

End Class

End Namespace
