/*
 * Provides shared helpers for the V23 to V79 conversion: a local mapping of V23 edit flags onto
 * V79 edit flags, and the same string-to-boolean parse used in the V23 to V30 helpers.
 */
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.Common
{
    public class CCommon
    {
        public static v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // EEditFlagの変換
            switch (objEditFlag)
            {
                // The four named flags map one to one by name; for example, V23 Registered becomes
                // V79 Registered.
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                // Any V23 value not named above, such as a value cast from an unlisted integer, is
                // returned as Deleted.
                default:
                    return v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
            }
        }

        // 2014/09/08
        // 設定がブール値の文字列をブール値に変換する。
        public static bool ChengeBoolean(string strParam)
        {
            // 文字列が空の場合falseを返す
            if (strParam == "")
                return false;
            // The empty-string test above keeps Convert.ToBoolean from throwing FormatException on
            // "". Inputs such as "true" or " FALSE " parse ignoring case and spaces, null returns
            // false, and any other text still throws.
            return Convert.ToBoolean(strParam);
        }
    }
}
