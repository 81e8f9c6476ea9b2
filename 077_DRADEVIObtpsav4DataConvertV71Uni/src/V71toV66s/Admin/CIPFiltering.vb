' Copies IP filtering settings from the V71 data object into the V66s one, handling the admission
' and rejection sides the same way. ConvertItem fills the caller's destination, creating it when
' Nothing, and copies each side's enable flag. It then passes every address range to ConvertList,
' which builds a new V66s range for it.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Common

Namespace V71toV66s.Admin

  '******************************************************
  'CIPFilteringクラス
  '******************************************************
  Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering
      Dim iCount As Integer = 0
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.CIPFiltering
      With dest
        With .Admission
          .IsEnable = source.Admission.IsEnable

          ' Ranges are appended after any ranges dest's list already holds, in source order. With
          ' an empty source list the loop bound is -1, so the body is skipped and nothing is
          ' added.
          For iCount = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCount)))
          Next
        End With
        With .Rejection
          .IsEnable = source.Rejection.IsEnable
          For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCount)))
          Next
        End With
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Index and both addresses are copied as they are, with no check that the start comes before
    ''' the end.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      Dim dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      With dest
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With
      Return dest
    End Function

  End Class

End Namespace
