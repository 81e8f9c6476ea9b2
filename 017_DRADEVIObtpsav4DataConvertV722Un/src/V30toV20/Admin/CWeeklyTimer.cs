/*
 * Converts V3.0 weekly timer settings, their setting lists, and lunch time and over time entries
 * to the v2 DataObject model through an intermediate V2.3 object. Unlike the other V30toV20
 * wrappers, each single-object method creates the v2 destination when the caller passes null. That
 * happens before the V23toV20 converter runs, so that step always receives a non-null dest, and
 * the caller's variable is set through ref.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV20.Admin
{
    public class CWeeklyTimer
    {
        /// <summary>ウィークリータイマ情報クラスでV3.0のウィークリータイマ情報クラスからV2.7ウィークリータイマ情報クラスにV3.0の情報を移動</summary>
        /// <param name="source">ウィークリータイマ情報クラス(v3.0)</param>
        /// <param name="dest">ウィークリータイマ情報クラス(v2.7)</param>
        /// <returns>V20で変換したウィークリータイマ情報クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer ldest = null;

            // The first step converts V3.0 to V2.3 into a local holder. Its result is kept in
            // ldata so that dest can be prepared before the second step.
            var ldata = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source,ref ldest);

            // When the caller passed null, a new v2 CWeeklyTimer is assigned here. Because dest is
            // by ref, the caller's variable already points at it, even if the second step then
            // throws.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();

            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(ldata, ref dest);

        }

        /// <summary>ウィークリータイマ機能設定をV3.0からV2.7に変換</summary>
        /// <param name="sourceList">ウィークリータイマ機能設定リスト(v3.0)</param>
        /// <returns>ウィークリータイマ機能設定リスト(v2.7)</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            sourceList)
        {
            // List conversion has no destination to prepare, so it just chains the two ConvertList
            // calls.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList));
        }

        /// <summary>ウィークリータイマ機能昼休み管理情報をV3.0からV2.7に変換</summary>
        /// <param name="source">ウィークリータイマ機能昼休み管理情報リスト(v3.0)</param>
        /// <param name="dest">ウィークリータイマ機能昼休み管理情報リスト(v2.7)</param>
        /// <returns>V20で変換したウィークリータイマ機能昼休み管理情報リスト</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            source,ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime ltdest = null;

            // Lunch time takes the same three steps as ConvertItem: convert to V2.3, make sure a
            // v2 destination exists, then convert into it.
            var ldata = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source,ref ltdest);

            // A null dest is replaced by a new CLunchTime, which the caller sees through ref.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();

            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ldata, ref dest);

        }

        /// <summary>ウィークリータイマ機能延長管理情報をV3.0からV2.7に変換</summary>
        /// <param name="source">ウィークリータイマ機能延長管理情報リスト(v3.0)</param>
        /// <param name="dest">ウィークリータイマ機能延長管理情報リスト(v2.7)</param>
        /// <returns>V20で変換したウィークリータイマ機能延長管理情報リスト</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ConvertOverTime(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime ltdest = null;

            var ldata = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref ltdest);

            // Over time entries get the same treatment: a null dest becomes a new COverTime before
            // the V23toV20 step.
            if (dest == null) dest = new DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();

            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(ldata, ref dest);

        }
    }
}
