/*
 * Shared helpers for the V322-to-V719 converters. GetEditFlag maps edit flags between the two enum
 * types, and ChengeBoolean turns the string flags used in V322 into booleans.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.Common
{
    /// <summary>
    /// V322共通クラスをV719に変換する
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 編集フラグを変換する
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Registered, Modified and Deleted keep their names, V322 Appended becomes V719 Added,
            // and any other value falls back to Registered.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Added;
                case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                default:
                    return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// Boolean型変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty input returns false here instead of reaching Convert.ToBoolean, which
            // throws FormatException for it.
            if (strParam == "")
            {
                return false;
            }

            // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
            // white space, and returns false for null. Other text such as "1" or "yes" throws
            // FormatException to the caller.
            return System.Convert.ToBoolean(strParam);
        }
    }
}
