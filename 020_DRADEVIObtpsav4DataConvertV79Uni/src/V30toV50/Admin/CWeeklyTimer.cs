// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV74
// (108), with the same DataObject types.
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.Admin
{
    /// <summary>
    /// Forwards to the DataConvertV74 class of the same name.
    /// </summary>
    public class CWeeklyTimer
    {
        /// <summary>
        /// The ref dest goes straight to the DataConvertV74 method, so any object that method
        /// leaves in dest reaches this caller's variable. Its return value is passed back
        /// unchanged.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// Only the source list is passed on. The collection returned is the one built by the
        /// DataConvertV74 method, with no filtering or copying done here.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(sourceList);
        }

        /// <summary>
        /// Uses the same pass-through pattern as ConvertItem, for the lunch time parameter: the ref
        /// dest and the returned object both come from the DataConvertV74 method.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(source, ref dest);
        }

        /// <summary>
        /// The overtime counterpart of ConvertLunchTime, forwarded the same way with dest by
        /// reference.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(source, ref dest);
        }
    }
}
