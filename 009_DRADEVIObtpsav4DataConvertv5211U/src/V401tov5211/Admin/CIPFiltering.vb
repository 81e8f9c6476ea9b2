' Converts IP filtering settings, meaning the admission and rejection switches and their address
' ranges, from DataObjectV401 objects into DataObjectV5211 objects. ConvertItem copies each switch
' and passes every range through ConvertList, which builds one new destination range per call.
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401tov5211.Admin
   ''' <summary>
   ''' Holds stateless shared conversion functions.
   ''' </summary>
   Public Class CIPFiltering

#Region "Convert Data"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="source">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) _
                                         As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

         Dim i As Integer = 0

         ' A Nothing dest is replaced by a new object, and the ByRef parameter hands it back to
         ' the caller.
         If dest Is Nothing Then
            dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
         End If

         With dest
            With .Admission

               .IsEnable = source.Admission.IsEnable

               ' Ranges are appended in source order and are not cleared first, so a dest that
               ' already holds ranges keeps them ahead of the converted ones.
               For i = 0 To source.Admission.AddressRangeList.Count - 1
                  .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
               Next
            End With

            With .Rejection

               .IsEnable = source.Rejection.IsEnable

               For i = 0 To source.Rejection.AddressRangeList.Count - 1
                  ' The rejection ranges follow the same rule: they are appended after any ranges
                  ' the rejection list already holds.
                  .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
               Next
            End With

         End With

         Return dest

      End Function

      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="sourceList">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' 
      '  <history>
      '  2011/03/10 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function ConvertList(ByVal sourceList As Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                         As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

         ' Only Index, StartAddress and EndAddress are copied; every other field of the new range
         ' keeps its constructor value.
         Dim dest As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

         With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
         End With

         Return dest

      End Function
#End Region

   End Class
End Namespace
