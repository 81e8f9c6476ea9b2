/*
 * Converts weekly timer data from the v2 data object to the V50 one: a single timer item, the
 * timer setting collection, lunch-time settings and overtime settings. Each method nests three
 * stage converters, V20 to V23, V23 to V30 and V30 to V50, so the innermost call runs first and
 * each result feeds the next stage. The item-level methods give the first two stages null working
 * objects by ref and pass the caller's dest by ref only to the final stage, while the collection
 * method chains without destinations. The methods share no state and can be called in any order.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter;

//共通処理参照
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.Admin
{
    #region クラス

    /// <summary>
    /// 定時情報コンバート処理
    /// </summary>
    public class CWeeklyTimer
    {

        #region パブリックメソッド

        /// <summary>
        /// 定時アイテムのコンバート処理
        /// </summary>
        /// <param name="source">定時情報（コンバート元）</param>
        /// <param name="dest">定時情報（コンバート済み）IN/OUT引数</param>
        /// <returns>定時情報（コンバート済み）</returns>
        public static v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer source, ref v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer dest)
        {
            // The V23 working object starts as null and is only a ref target for the V20 to V23
            // stage. Its content reaches the next stage through that stage's return value.
            v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer wkDataV23 = null;
            // The same applies to the V30 working object and the V23 to V30 stage.
            v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer wkDataV30 = null;
            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.Admin.CWeeklyTimer.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// 定時アイテムのコレクションコンバート処理
        /// </summary>
        /// <param name="source">定時コレクション（コンバート元）}</param>
        /// <returns>定時コレクション（コンバート済み）IN/OUT引数</returns>
        public static CWeeklyTimerSettingCollection ConvertList(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection source)
        {
            // Three list conversions are nested, so the collection is converted to V23, then V30,
            // then V50 types. No destination collection is supplied at any stage, and the V30 to
            // V50 stage's result is returned.
            return V30toV50.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)));
        }

        /// <summary>
        /// 昼休み情報のコンバート処理
        /// </summary>
        /// <param name="source">昼休み情報（コンバート元）</param>
        /// <param name="dest">昼休み情報（コンバート済み）IN/OUT引数</param>
        /// <returns>昼休み情報（コンバート済み）</returns>
        public static CLunchTime ConvertLunchTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref CLunchTime dest)
        {
            // The lunch-time conversion follows the same pattern as ConvertItem: a null V23
            // working object for the first stage, and its result goes on to the second stage.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime wkDataV23 = null;
            // The caller's dest is used only by the V30 to V50 lunch-time stage, whose result is
            // returned.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime wkDataV30 = null;
            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        /// <summary>
        /// 残業情報のコンバート処理
        /// </summary>
        /// <param name="source">残業情報（コンバート元）</param>
        /// <param name="dest">残業情報（コンバート済み）IN/OUT引数</param>
        /// <returns>残業情報（コンバート済み）</returns>
        public static COverTime ConvertOverTime(v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime source, ref COverTime dest)
        {
            // The overtime conversion follows the same three-stage order, with a null V23 working
            // object as the first stage's ref target.
            v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime wkDataV23 = null;
            // The V30 working object is handed by ref to the V23 to V30 stage, and only the final
            // stage receives the caller's dest.
            v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime wkDataV30 = null;
            //次コンバート用作業データの作成
            //バージョンを今回分をV30としてコンバートを行う。
            return V30toV50.Admin.CWeeklyTimer.ConvertOverTime(
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref wkDataV23)
                , ref wkDataV30), ref dest);
        }

        #endregion

    }
    #endregion

}
