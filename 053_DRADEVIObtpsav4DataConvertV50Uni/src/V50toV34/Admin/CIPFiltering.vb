' Converts V50 IP filtering settings to the V34 form. ConvertItem copies the enable flag of the
' admission part and of the rejection part, and converts each of their address ranges through
' ConvertList, which copies one range's index, start and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports EnracDevice = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports AdminDev = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting

Namespace V50toV34.Admin

  Public Class CIPFiltering
#Region " Shared Item Method "
    ' Instance Method(Item S→D)
    Public Shared Function ConvertItem(ByVal source As EnracDevice.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As AdminDev.Network.CIPFiltering) As AdminDev.Network.CIPFiltering
      Dim i As Integer = 0

      If dest Is Nothing Then
        dest = New AdminDev.Network.CIPFiltering
      End If

      With dest
        '現状インデックスは固定でHDMLのInfoファイルの並びと一致している必要あり

        With .Admission
          .IsEnable = source.Admission.IsEnable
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


#End Region

#Region " Instance Listmethod "
    ''' <summary>
    ''' Converts one range, not a collection: it builds a new V34 range and copies its three values
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As EnracDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As AdminDev.Network.Parameter.CFilteringAddressRange
      Dim retCollection As New AdminDev.Network.Parameter.CFilteringAddressRange


      With retCollection
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return retCollection
    End Function

#End Region

  End Class

End Namespace
