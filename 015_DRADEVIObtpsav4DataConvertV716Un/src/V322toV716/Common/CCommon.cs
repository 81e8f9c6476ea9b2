/*
 * Holds the shared helpers for the V3.2.2 to V7.1.6 conversion. GetEditFlag maps the V3.2.2 edit
 * flag to the V7.1.6 one, and ChengeBoolean turns a string flag into a boolean.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.Common
{
    /// <summary>
    /// 共通クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 個別アイテムの編集状態を返却します。
        /// </summary>
        /// <param name="objEditFlag">個別アイテムの編集区分</param>
        /// <returns>個別アイテムの編集状態</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV322.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The four known values map to their same-named counterparts. Any other value falls to
            // default and becomes Deleted.
            switch (objEditFlag)
            {
                case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                default:
                    return CEnumDefine.EEditFlag.Deleted;
            }
        }

        /// <summary>
        /// StringからBooleanへの変換
        /// </summary>
        /// <param name="strParam">変換文字列</param>
        /// <returns>変換結果</returns>
        public static Boolean ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            // Convert.ToBoolean accepts "True" or "False" in any letter case and returns false for
            // a null string. Any other text throws a FormatException, which this method does not
            // catch.
            return Convert.ToBoolean(strParam);
        }
    }
}
