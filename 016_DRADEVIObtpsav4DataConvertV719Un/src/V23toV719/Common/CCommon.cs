/*
 * Holds shared helpers for V23-to-V719 conversion: an edit flag mapping done locally by a switch,
 * and a string-to-bool parser. Unlike the V23toV30 CCommon, which hands the flag mapping to the V3
 * converter, this one maps V23 flags straight to the V719 CEnumDefine values. There is no V30
 * step.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.Common
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CCommon

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CCommon
    {
        //--------------------------------------------------------------------
        // メソッド
        //--------------------------------------------------------------------

        #region GetEditFlag

        /// <summary>
        /// EditFlag変換処理
        /// </summary>
        /// <param name="objEditFlag">EditFlag</param>
        /// <returns>変換EditFlag</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(V23.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each named V23 flag maps to the V719 flag of the same name; for example, Modified
            // gives Modified.
            switch (objEditFlag)
            {
                case V23.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                case V23.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case V23.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                case V23.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                // Any value other than the four named ones, such as an integer cast to the enum,
                // maps to Deleted, the same result Deleted itself gives.
                default:
                    return CEnumDefine.EEditFlag.Deleted;
            }
        }
        #endregion

        /// <summary>
        /// 文字列からbool値に変更する
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string returns false before Convert is reached.
            if (strParam == "") return false;
            // Convert.ToBoolean gives true or false for "True" or "False" in any case, with
            // surrounding white space ignored, and false for null. It throws FormatException for
            // other text such as "0".
            return Convert.ToBoolean(strParam);
        }
    }
    #endregion
}
