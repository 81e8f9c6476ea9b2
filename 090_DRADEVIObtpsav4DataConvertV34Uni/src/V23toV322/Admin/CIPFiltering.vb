' Converts V23 IP filtering settings and address ranges to V322 in two steps, using V40 as the
' intermediate. The V23toV40 converter runs first and its result goes to the V40toV322 converter.
' Where a dest is taken, only the second step receives it, and the first step is given Nothing.
Namespace V23toV322.Admin
  Public Class CIPFiltering
    ''' <summary>
    ''' unity To unity
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
      Return V40toV322.Admin.CIPFiltering.ConvertItem(V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' unity To unity
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      Return V40toV322.Admin.CIPFiltering.ConvertList(V23toV40.Admin.CIPFiltering.ConvertList(source))
    End Function
  End Class
End Namespace
