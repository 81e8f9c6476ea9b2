' Forwards V3.0-to-V2.3 IP filtering conversions to the v3 DataConvertV30 library converter, both
' for the whole setting and for one address-range parameter. Arguments and results pass through
' unchanged.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports convV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V30toV23.Admin

  Public Class CIPFiltering

    ''' <summary>
    ''' The caller's ByRef dest is handed on as is, and the library's returned object becomes this
    ''' method's result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

      'V3.0 is converted to V2.3. 
      Dim dest2 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = convV30toV23.Admin.CIPFiltering.ConvertItem(source, dest)

      Return dest2

    End Function


    ''' <summary>
    ''' One address-range object goes in and one comes out, with no target or index involved.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      'V3.0 is converted to V2.3. 
      Dim dest2 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = convV30toV23.Admin.CIPFiltering.ConvertList(sourceList)

      Return dest2

    End Function

  End Class

End Namespace
