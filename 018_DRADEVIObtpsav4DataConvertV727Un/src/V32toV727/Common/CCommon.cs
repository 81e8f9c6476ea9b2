/*
 * Helpers shared by the V32 to V727 conversions. GetEditFlag maps an edit flag between the two
 * enum types. ChengeBoolean turns a text flag into a bool, returning false for an empty string and
 * otherwise passing it to Convert.ToBoolean, which accepts True or False in any letter case and
 * throws FormatException on other text.
 */
using System;
using SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.Common
{
    public class CCommon
    {
        /// <summary>
        /// 編集フラグ変換メソッド
        /// </summary>
        /// <param name="objEditFlag">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DestCommon.CEnumDefine.EEditFlag GetEditFlag(SrcCommon.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                // Appended, Modified and Deleted keep their names, Registered becomes Unchanged,
                // and any other source value falls to the default and becomes Registered.
                case SrcCommon.CEnumDefine.EEditFlag.Appended:
                    return DestCommon.CEnumDefine.EEditFlag.Appended;
                case SrcCommon.CEnumDefine.EEditFlag.Registered:
                    return DestCommon.CEnumDefine.EEditFlag.Unchanged;
                case SrcCommon.CEnumDefine.EEditFlag.Modified:
                    return DestCommon.CEnumDefine.EEditFlag.Modified;
                case SrcCommon.CEnumDefine.EEditFlag.Deleted:
                    return DestCommon.CEnumDefine.EEditFlag.Deleted;
                default:
                    return DestCommon.CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// 文字列から論理型の値へ変換して返す
        /// </summary>
        /// <param name="strParam">論理型文字列</param>
        /// <returns>論理型値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // 空文字の場合
            if (strParam == "")
                return false;
            else
                return Convert.ToBoolean(strParam);
        }
    }
}
