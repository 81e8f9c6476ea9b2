' Bridges IP filtering data from V3.0 to V2.0 through a V2.3 intermediate. ConvertItem handles a
' whole filtering setting and ConvertList handles one address-range parameter. Both methods call
' the V3.0-to-V2.3 converter first and the V2.3-to-V2.0 converter second.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.Admin

  Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObject.Device.AdminSetting.Network.CIPFiltering

      ' This is the stage-one result, requested with a Nothing target so that the caller's dest is
      ' never passed to the V2.3 stage.
      Dim source2 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
      Dim dest3 As DataObject.Device.AdminSetting.Network.CIPFiltering

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CIPFiltering.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.Admin.CIPFiltering.ConvertItem(source2, dest)

      Return dest3

    End Function

    ''' <summary>
    ''' Despite its name, this method takes and returns a single CFilteringAddressRange object, with
    ''' no start index or caller-supplied target, so its result comes entirely from the second
    ''' stage's return.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


      Dim source2 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      Dim dest3 As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Admin.CIPFiltering.ConvertList(sourceList)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.Admin.CIPFiltering.ConvertList(source2)

      Return dest3

    End Function

  End Class

End Namespace
