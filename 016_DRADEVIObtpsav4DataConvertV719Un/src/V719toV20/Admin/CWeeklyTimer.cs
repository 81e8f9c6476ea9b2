/*
 * Converts weekly timer settings, their timer-setting collection, and the lunch-time and overtime
 * parameters from V719 objects to v2 V20 objects. Each method chains the V719-to-V30, V30-to-V23
 * and V23-to-V20 converters. The three item methods first run the two earlier steps, then make
 * sure the caller's dest exists before the last step receives it. ConvertList has no destination
 * object and just chains the three list conversions.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.Admin
{


    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.CWeeklyTimer;
    using sCItemTS = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
    using sCItemLT = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.CLunchTime;
    using sCItemOT = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Permanent.Parameter.COverTime;

    using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer;
    using dCItemTS = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
    using dCItemLT = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime;
    using dCItemOT = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime;

    using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer;
    using dCItemTSV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
    using dCItemLTV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime;
    using dCItemOTV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime;

    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin;

    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Admin;

    using dCItemV23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;



    using dCItemV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer;
    using dCItemTSV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection;
    using dCItemLTV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime;
    using dCItemOTV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime;

    /// <summary>
    /// 保存出力ﾀｲﾏｰ有効化設定のデータ変換を行うクラス
    /// </summary>
    public class CWeeklyTimer
    {
        #region 移送（ConvertItem)
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem ConvertItem(sCItem source, ref dCItem dest)
        {
            // Both locals exist only to satisfy the ref parameters of the first two steps. Their
            // contents after the calls are ignored.
            dCItemV23 tempV23 = null;  //ボール紙の箱
            dCItemV30 tempV30 = null;  //ボール紙の箱
            // The V30 and V23 steps run before dest is checked. If either step throws, the
            // caller's dest variable is left as it was.
            dCItemV23 convertedV23 = V30toV23.CWeeklyTimer.ConvertItem(V719toV30.CWeeklyTimer.ConvertItem(source, ref tempV30), ref tempV23);
            // A null dest is replaced with a new v2 object, so the final step never receives a
            // null destination. Because dest is by ref, the caller's variable then points to that
            // new object unless the final step reassigns it.
            if (dest == null)
            {
                dest = new dCItem();
            }
            return V23toV20.CWeeklyTimer.ConvertItem(convertedV23, ref dest);
        }
        /// <summary>
        /// 個別リストデータクラス移送
        /// </summary>
        /// <param name="source">変換元リストデータクラス</param>
        /// <param name="dest">変換先リストデータクラス</param>
        /// <returns>変換後リストデータクラス</returns>
        public static dCItemTS ConvertList(sCItemTS sourceList)
        {
            // The setting collection passes through all three list converters. No destination is
            // passed in, so the result is whatever the last step returns.
            return V23toV20.CWeeklyTimer.ConvertList(V30toV23.CWeeklyTimer.ConvertList(V719toV30.CWeeklyTimer.ConvertList(sourceList)));
        }

        /// <summary>
        /// データクラス「LunchTime」移行
        /// </summary>
        /// <param name="source">変換元クラス</param>
        /// <param name="dest">変換先クラス</param>
        /// <returns>変換後クラス</returns>
        public static dCItemLT ConvertLunchTime(sCItemLT source, ref dCItemLT dest)
        {
            dCItemLTV23 tempV23 = null;  //ボール紙の箱
            dCItemLTV30 tempV30 = null;  //ボール紙の箱
            // Same order as ConvertItem: the lunch-time data goes from V719 to V30 to V23 first,
            // and only then is dest checked.
            dCItemLTV23 convertedV23 = V30toV23.CWeeklyTimer.ConvertLunchTime(V719toV30.CWeeklyTimer.ConvertLunchTime(source, ref tempV30), ref tempV23);
            // A null dest becomes a new v2 CLunchTime before the final step. The caller also
            // receives it through the ref parameter.
            if (dest == null)
            {
                dest = new dCItemLT();
            }
            return V23toV20.CWeeklyTimer.ConvertLunchTime(convertedV23, ref dest);
        }
        /// <summary>
        /// データクラス「OverTime」移行
        /// </summary>
        /// <param name="source">変換元クラス</param>
        /// <param name="dest">変換先クラス</param>
        /// <returns>変換後クラス</returns>
        public static dCItemOT ConvertOverTime(sCItemOT source, ref dCItemOT dest)
        {
            dCItemOTV23 tempV23 = null;  //ボール紙の箱
            dCItemOTV30 tempV30 = null;  //ボール紙の箱
            // Overtime data follows the same path: two conversions, then a null check on dest,
            // then the V23-to-V20 step.
            dCItemOTV23 convertedV23 = V30toV23.CWeeklyTimer.ConvertOverTime(V719toV30.CWeeklyTimer.ConvertOverTime(source, ref tempV30), ref tempV23);
            if (dest == null)
            {
                // Creating the object here means the V23-to-V20 overtime step never receives null
                // as its destination.
                dest = new dCItemOT();
            }
            return V23toV20.CWeeklyTimer.ConvertOverTime(convertedV23, ref dest);
        }
        #endregion
    }
}
