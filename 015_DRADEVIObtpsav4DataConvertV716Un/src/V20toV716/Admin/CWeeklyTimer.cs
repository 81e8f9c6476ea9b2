/*
 * Upgrades version-2 weekly timer data to the V716 permanent admin layout. The whole timer, its
 * setting collection, and its lunch-time and over-time parameters each pass through the
 * V20-to-V23, V23-to-V30 and V30-to-V716 converters in turn. Every method is static and keeps no
 * state, and intermediate results exist only within one call.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent.Parameter;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Permanent;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using V23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
using V30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Admin;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.Admin
{
  public class CWeeklyTimer
  {
    public static V716.CWeeklyTimer ConvertItem(
      V2.CWeeklyTimer source,
      ref V716.CWeeklyTimer dest)
    {
      // Both intermediate targets start null, so the V23 and V30 stages get no prior object. The
      // caller's dest is filled only at the last stage.
      V23.CWeeklyTimer destV23 = null;
      V30.CWeeklyTimer destV30 = null;
      return UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref destV23), ref destV30), ref dest);
    }

    public static CWeeklyTimerSettingCollection ConvertList(
      V2Parameter.CWeeklyTimerSettingCollection source)
    {
      // Collections take no destination, and each stage's returned collection feeds the next.
      return UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
    }

    public static CLunchTime ConvertLunchTime(
      V2Parameter.CLunchTime source,
      ref CLunchTime dest)
    {
      // Lunch-time conversion follows the same three-stage chain, with fresh null intermediates
      // for each call.
      V23Parameter.CLunchTime destV23 = null;
      V30Parameter.CLunchTime destV30 = null;
      return UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref destV23), ref destV30), ref dest);
    }

    public static COverTime ConvertOverTime(
      V2Parameter.COverTime source,
      ref COverTime dest)
    {
      // Over-time values take the same path as lunch time, and only the caller's dest reaches the
      // final stage.
      V23Parameter.COverTime destV23 = null;
      V30Parameter.COverTime destV30 = null;
      return UnityToUnity.V30toV716.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref destV23), ref destV30), ref dest);
    }
  }
}
