/*
 * Supplies shared helpers for the V23 to V30 conversion: the edit-flag mapping is forwarded to the
 * v3 library, while the string-to-boolean parse is done locally.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.Common
{
    public class CCommon
    {
        public static v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // EEditFlagの変換
            return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
        }

        // 2014/09/08
        // 設定がブール値の文字列をブール値に変換する。
        public static bool ChengeBoolean(string strParam)
        {
            // 文字列が空の場合falseを返す
            if (strParam == "")
                return false;
            // Convert.ToBoolean accepts only "True" or "False", ignoring case and surrounding
            // spaces, and throws FormatException for anything else, which is why the empty string
            // is caught above; a null argument passes the check and returns false.
            return Convert.ToBoolean(strParam);
        }
    }
}
