/*
 * Provides two helpers for the V23-to-V30 step. One converts a string to bool, reading an empty
 * string as false. The other maps edit flags by forwarding to the v3 converter.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.Common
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
            // Only the exact empty string is caught here. Null falls through to Convert.ToBoolean,
            // which returns false. Text other than true or false (case ignored), such as "1" or
            // "yes", throws FormatException.
            if (strParam == "") return false;
            
            return Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// EEditFlagをV30相当へ変換
        /// </summary>
        /// <param name="objEditFlag">objEditFlag</param>
        /// <returns>objEditFlag</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
        }
    }
}
