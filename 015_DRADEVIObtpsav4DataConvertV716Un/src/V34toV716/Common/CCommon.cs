/*
 * Static helpers shared by the version converters: one maps a V3.4 edit flag to the V7.16 edit
 * flag, and one turns a string into a boolean.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.Common
{
    /// <summary>
    /// クラス名      ：　CCommon
    /// クラス概要    ：　Unity間（MFPPanel->MFPFactory or MFPFactory->MFPPanel）で共通のメソッド
    /// 補足事項      ：　static委譲メソッドのみ定義できる
    /// </summary>
    /// <remarks></remarks>
    public class CCommon
    {

        /// <summary>
        /// 編集フラグを変換する。
        /// </summary>
        /// <param name="objEditFlag">変換元編集フラグ</param>
        /// <returns>編集フラグ</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each of the four named values maps to the V7.16 value of the same name. Any other
            // value, including one cast from an unlisted number, falls to default and becomes
            // Deleted.
            switch (objEditFlag)
            {
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                default:
                    return CEnumDefine.EEditFlag.Deleted;
            }
        }
        ///<summary>文字列をBolean値に変換します</summary>
        /// <param name="strParam">文字列型格納変数</param>
        /// <returns>true or false</returns>
        /// <remarks></remarks>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string yields false. Any other text goes to Convert.ToBoolean, which
            // accepts "True" or "False" in any case, returns false for null, and throws
            // FormatException for other text such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
    }
}
