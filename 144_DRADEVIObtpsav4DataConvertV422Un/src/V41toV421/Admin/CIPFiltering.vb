' Copies an IP filtering setting from the v41 data object into its v421 counterpart, covering an
' admission list and a rejection list that each carry an enable flag and a set of address ranges.
' ConvertItem walks both lists and hands every range to ConvertList, which builds a fresh v421
' range from its index, start address and end address.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV421.Common

Namespace V41toV421.Admin

#Region "CIPFiltering"

  Public Class CIPFiltering
    ''' <summary>
    ''' Convert ipFiltering Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="source">source-object</param>
    ''' <param name="dest">dest-object. if null will create new .</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Function ConvertItem( _
      ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
      ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) _
      As DataObjectV421.Device.AdminSetting.Network.CIPFiltering

      Dim i As Integer = 0

      ' A caller that passes Nothing gets a new object back both through dest and as the return
      ' value; a caller that passes an existing object has it filled in place, and the same
      ' instance is returned.
      If dest Is Nothing Then
        dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
      End If

      With dest
        With .Admission
          .IsEnable = source.Admission.IsEnable
          ' Ranges are appended rather than replacing what is there, so a dest that already holds
          ' ranges keeps them ahead of the converted ones; with an empty source list the bound is
          ' -1 and the loop body never runs.
          For i = 0 To source.Admission.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
          Next
        End With
        With .Rejection

          .IsEnable = source.Rejection.IsEnable
          ' The rejection ranges follow the same append rule as the admission ranges.
          For i = 0 To source.Rejection.AddressRangeList.Count - 1
            .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
          Next
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Convert Listtype FilteringAddressRange Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="sourceList">source-object</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Function ConvertList( _
      ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
      As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      'Variables for this proc

      Dim dest As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      With dest
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return dest

    End Function

  End Class

#End Region

End Namespace
