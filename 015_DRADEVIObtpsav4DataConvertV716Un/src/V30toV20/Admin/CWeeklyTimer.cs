/*
 * Downgrades weekly timer settings, their setting lists, and the lunch-time and over-time
 * parameters from Ver3.0 to Ver2.0 via the Ver2.3 model. Each item method first converts source
 * into a Ver2.3 object, then makes sure the caller's Ver2.0 dest exists. Finally it lets the
 * V23toV20 converter fill that dest and return the result. The list method needs no dest and
 * simply chains the two converters.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV20.Admin
{
    public class CWeeklyTimer
    {
         static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
         {
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer dest_tmp = null;
             // The first stage writes into a null local of the Ver2.3 type, so it cannot touch the
             // caller's Ver2.0 dest.
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, ref dest_tmp);

             // A null dest is replaced with a new Ver2.0 object before the last stage, so that
             // stage always receives a non-null dest. Because dest is ref, the caller's variable
             // then points at the new object. This runs after the Ver2.3 conversion, so if that
             // step throws, dest is left as it was.
             if (dest == null)
             {
                 dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
             }

            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpData, ref dest);
         }

         /// <summary>
         /// No dest is involved; the Ver2.3 collection from the first stage is passed directly to
         /// the second.
         /// </summary>
         static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
         {
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList));
         }

         static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
         {
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest_tmp = null;
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest_tmp);

             // Same guarantee as for the timer item: a null lunch-time dest is created first, so
             // the V23toV20 stage always gets an object to fill.
             if (dest == null)
             {
                 dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
             }

             return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpData, ref dest);
         }

         static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
         {
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime dest_tmp = null;
             DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest_tmp);

             // Over-time follows the same order: convert to Ver2.3, create dest if it is null,
             // then fill it in the final stage.
             if (dest == null)
             {
                 dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
             }

             return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpData, ref dest);
         }
    }
}
