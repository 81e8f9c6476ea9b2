' Converts V61 IP filtering settings to V30. ConvertItem copies the enable flags of the admission
' and rejection rules and converts each address range through ConvertList. ConvertList copies a
' range's index, start and end address into a new V30 object.
Option Explicit On
Option Strict On

Namespace V61toV30.Admin
 Public Class CIPFiltering

#Region "Convert"

  ''' <summary>
  ''' CIPFiltering conversion
  ''' </summary>
  ''' <param name="source">Source CIPFiltering</param>
  ''' <param name="dest">Destination CIPFiltering</param>
  ''' <returns>Destination CIPFiltering</returns>
  Public Shared Function ConvertItem( _
      ByVal source As _
          DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering, _
      ByRef dest As _
          DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
    Dim intIndex As Integer = 0

    'Parameter check
    If (dest Is Nothing) Then
      ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
      ' variable receives it too.
      dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
    End If

    With dest
      With .Admission
        .IsEnable = source.Admission.IsEnable
        ' Ranges are appended with Add, so entries already in dest are kept and the new ones
        ' follow. For example, two source ranges into an empty list give two entries in the same
        ' order. An empty list makes the loop run from 0 to -1 and add nothing.
        For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
          .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
        Next
      End With
      With .Rejection
        .IsEnable = source.Rejection.IsEnable
        For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
          .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
        Next
      End With
    End With

    Return dest
  End Function

  Public Shared Function ConvertList( _
      ByVal sourceList As _
          DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

    Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
    With destList
      .Index = sourceList.Index
      .StartAddress = sourceList.StartAddress
      .EndAddress = sourceList.EndAddress
    End With
    Return destList
  End Function

#End Region
 End Class
End Namespace
