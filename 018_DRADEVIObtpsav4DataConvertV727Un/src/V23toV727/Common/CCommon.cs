/*
 * Provides helpers for the V23-to-V727 step. One converts a string to bool, treating an empty
 * string as false. The other maps V23 edit flags directly to V727 edit flags, written out here
 * instead of chaining through V30.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.Common
{
    /// <summary>
    /// 共通クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 文字列をboolに変換する（空文字はfalse）
        /// </summary>
        /// <param name="strParam">変換前の文字列</param>
        /// <returns>変換後の値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is caught here. Null reaches Convert.ToBoolean, which
            // returns false. Text other than true or false (case ignored) throws FormatException.
            if (strParam == "") return false;
            
            return Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// V23のEEditFlagをV727のEEditFlagに変換する
        /// </summary>
        /// <param name="objEditFlag">変換前のEEditFlag</param>
        /// <returns>変換後のEEditFlag</returns>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each of the five listed V23 flags maps to the V727 flag of the same name. For
            // example, Deleted gives Deleted and NotRegistered gives NotRegistered.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                default:
                    // Any value not listed above, such as an integer cast to the enum, becomes
                    // Modified instead of raising an error.
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }
    }
}
