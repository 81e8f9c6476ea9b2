' Copies version 5.0 IP filtering settings into a version 3.0 object: the enable flag and the
' address ranges of both the admission list and the rejection list. Each range is rebuilt as a new
' version 3.0 object that holds Index, StartAddress and EndAddress.
Option Explicit On
Option Strict On

Imports Up50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Down30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30.Admin
  Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As Up50.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As Down30.Device.AdminSetting.Network.CIPFiltering) As Down30.Device.AdminSetting.Network.CIPFiltering

      Dim intCount As Integer = 0
      ' A new object is created only when dest is Nothing; otherwise the caller's object is filled
      ' in place and also returned.
      If dest Is Nothing Then
        dest = New Down30.Device.AdminSetting.Network.CIPFiltering
      End If
      With dest
        With .Admission
          '<-Admission->
          .IsEnable = source.Admission.IsEnable

          ' Ranges are appended to the existing list, which is not cleared first, so a reused dest
          ' keeps its earlier entries; an empty source list adds nothing.
          For intCount = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
          Next
        End With

        '<-Rejection->
        With .Rejection
          .IsEnable = source.Rejection.IsEnable

          For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
          Next
        End With

      End With
      Return dest
    End Function


    Public Shared Function ConvertList( _
                                   ByVal sourceList As Up50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                 ) As Down30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      Dim items As New Down30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      With items
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With
      Return items
    End Function
  End Class

End Namespace
