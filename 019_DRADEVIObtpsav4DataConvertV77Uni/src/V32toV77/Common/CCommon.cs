/*
 * Holds two helpers shared by the converters: one turns setting text into a boolean, and the other
 * maps edit flags from the older data model onto the newer one.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Common
{
    /// <summary>
    /// 共有クラスを変換する
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 対象データを変換する
        /// </summary>
        /// <param name="strParam">変換対象のデータ</param>
        /// <returns>変換後のデータ</returns>
        static public bool ChengeBoolean(string strParam)
        {
            // Empty text counts as false. Any other text goes to Convert.ToBoolean, which accepts
            // "True" or "False" in any letter case, gives false for null and throws
            // FormatException for anything else, such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 編集フラグを変換する
        /// </summary>
        /// <param name="objEditFlag">変換対象のエディットオブジェクト</param>
        /// <returns>変換されたエディットオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // The four known flags map to the value of the same name; any other value falls to the
            // default branch and becomes Appended, so the result is always one of these four.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Deleted;
                default:
                    return DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
