/*
 * Upgrades version-2 IP filtering settings and their address ranges to the V716 network layout. It
 * chains the V20-to-V23, V23-to-V30 and V30-to-V716 converters, and intermediate results live only
 * within a single call.
 */
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;
using V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using V3 = DRADEVIO.bt.psa.v3;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using DataObjectV76 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.Admin
{
  public class CIPFiltering
  {
    public static V716.CIPFiltering ConvertItem(
      V2.Network.CIPFiltering source,
      ref V716.CIPFiltering dest)
    {
      V23Network.CIPFiltering destV23 = null;
      V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destV30 = null;
      // The intermediate targets start null, so the V23 and V30 stages receive no existing object,
      // and the caller's dest is filled only at the end.
      return V30toV716.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, ref destV23), ref destV30), ref dest);
    }

    public static DataObjectV76.CFilteringAddressRange ConvertList(
      V2Parameter.CFilteringAddressRange source)
    {
      // Ranges take no destination, so each stage's return value is the only thing handed on.
      return V30toV716.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source)));
    }
  }
}
