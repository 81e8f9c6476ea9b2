/*
 * Shared helpers for the V3.4-to-V7.19 conversion: one maps the old edit-flag enumeration onto the
 * new one, and the other reads a boolean stored as text.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common
{
    /// <summary>
    /// 共通処理方法
    /// </summary>
    public class CCommon
    {
        #region メソッド

        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each named V3.4 flag maps to the V7.19 flag of the same name. Any other value falls
            // into default and is treated as Modified.
            switch (objEditFlag)
            {
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return (CEnumDefine.EEditFlag.Deleted);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return (CEnumDefine.EEditFlag.Registered);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return (CEnumDefine.EEditFlag.Appended);
                case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return (CEnumDefine.EEditFlag.Modified);
                default:
                    return (CEnumDefine.EEditFlag.Modified);
            }
        }

        /// <summary>
        /// V3.3のboolean型からbool型への文字列を変換
        /// </summary>
        /// <param name="strParam">boolean型の値を格納した文字列。</param>
        /// <returns>boolean型の文字列からbool型に変換した結果</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string is read as false. Any other text goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any letter case and throws FormatException for anything
            // else.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }

        #endregion
    }
}
