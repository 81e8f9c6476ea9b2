// CWeeklyTimer.cs

using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;
using DA711toV30 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Admin;
using TR30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin;
using CWeeklyTimer_v22 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.Admin
{
    using v4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.Parameter;
    using v3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;
    /// <summary>
    /// CConvertWeeklyTimer
    /// ウィークリータイマー情報をV23型に変換する
    /// </summary>
    public class CWeeklyTimer
    {
        public static CWeeklyTimer_v22 ConvertItem(
            DataObjectV711.Device.AdminSetting.Permanent.CWeeklyTimer source, ref CWeeklyTimer_v22 dest)
        {
            v3.CWeeklyTimer oTmpWeeklyTimer = null;
            // First stage: V7.11 to V3.0 into a fresh intermediate, because oTmpWeeklyTimer starts
            // as null.
            v3.CWeeklyTimer oV30WeeklyTimer = DA711toV30.CWeeklyTimer.ConvertItem(source, ref oTmpWeeklyTimer);
            // dest is created here when it is null, so the V3.0 to V2.3 step always receives an
            // existing object. Because dest is passed by ref, the caller's variable ends up
            // pointing to it.
            if (null == dest)
            {
                dest = new CWeeklyTimer_v22();
            }
            // The returned object comes from the V3.0 to V2.3 converter; its relation to dest
            // depends on that converter.
            return (TR30toV23.CWeeklyTimer.ConvertItem(oV30WeeklyTimer, ref dest));
        }

        /// <summary>
        /// ウィークリータイマー設定の取得
        /// </summary>
        /// <param name="sourceList">コピー元のウィークリータイマー情報リスト</param>
        /// <returns>結果の配列</returns>
        public static CWeeklyTimerSettingCollection ConvertList(v4.CWeeklyTimerSettingCollection sourceList)
        {
            // List conversion has no destination parameter and no null handling here. The V3.0
            // list produced in the middle is passed on directly.
            return (TR30toV23.CWeeklyTimer.ConvertList(
                DA711toV30.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// ランチタイムの変換
        /// </summary>
        /// <remarks>コピー先インスタンスがNULLの場合はインスタンスを生成する</remarks>
        /// <param name="source">コピー元ランチタイム</param>
        /// <param name="dest">コピー先ランチタイム</param>
        public static CLunchTime ConvertLunchTime(v4.CLunchTime source, ref CLunchTime dest)
        {
            // The intermediate lunch-time value is a V3.0 Parameter type, while source and dest
            // belong to the V7.11 and V2.3 models.
            v3.Parameter.CLunchTime oTmpLunchTime = null;
            v3.Parameter.CLunchTime oV30LunchTime = DA711toV30.CWeeklyTimer.ConvertLunchTime(source, ref oTmpLunchTime);
            // As in ConvertItem, a missing dest is created before the second stage, and the ref
            // parameter hands it back to the caller.
            if (null == dest)
            {
                dest = new CLunchTime();
            }
            return ( TR30toV23.CWeeklyTimer.ConvertLunchTime(oV30LunchTime, ref dest ));
        }

        /// <summary>
        /// オーバータイムの変換
        /// </summary>
        /// <remarks>コピー先インスタンスがNULLの場合はインスタンスを生成する</remarks>
        /// <param name="source">コピー元オーバータイム</param>
        /// <param name="dest">コピー先オーバータイム</param>
        public static COverTime ConvertOverTime(v4.COverTime source, ref COverTime dest) 
        {
            // Same pattern as ConvertLunchTime: a fresh V3.0 intermediate, then a dest that is
            // guaranteed to exist, then V3.0 to V2.3.
            v3.Parameter.COverTime oTmpOverTime = null;
            v3.Parameter.COverTime oV30OverTime = DA711toV30.CWeeklyTimer.ConvertOverTime(source, ref oTmpOverTime);
            if (null == dest)
            {
                // Without this, a caller passing null would hand a null destination to the V3.0 to
                // V2.3 overtime converter.
                dest = new COverTime();
            }
            return (TR30toV23.CWeeklyTimer.ConvertOverTime(oV30OverTime, ref dest));
        }
    }
}
