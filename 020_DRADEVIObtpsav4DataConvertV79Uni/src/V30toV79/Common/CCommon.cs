/*
 * Shared value conversions for the V30-to-V79 converters: GetEditFlag maps each edit-flag value by
 * name, and ChengeBoolean turns string flags into booleans.
 */
using System;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Common
{
    /// <summary>
    /// 共通変換処理
    /// </summary>
    public class CCommon
    {
        #region 型変換

        /// <summary>
        /// 編集フラグ変換
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // OnError is the fallback, so any V30 flag that reaches the default branch comes out
            // as OnError.
            DataObjectV79.Device.Common.CEnumDefine.EEditFlag objRetEdit = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError;

            switch (objEditFlag)
            {
                // Each of the four handled values maps to the V79 value of the same name.
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
                    objRetEdit = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                    objRetEdit = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                    objRetEdit = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError:
                    objRetEdit = DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                default:
                    break;
            }
            return objRetEdit;
        }

        /// <summary>
        /// String型　→　Boolean型 変換クラス
        /// </summary>
        /// <param name="strParam">String型</param>
        /// <returns>Boolean型</returns>
        public static Boolean ChengeBoolean(String strParam)
        {
            // An empty string is returned as false before parsing, because Convert.ToBoolean would
            // reject it. For other input, Convert.ToBoolean accepts "True" or "false" in any
            // letter case with surrounding spaces and returns false for null. Anything else, such
            // as "1", throws a FormatException.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        } 

        #endregion
    }
}
