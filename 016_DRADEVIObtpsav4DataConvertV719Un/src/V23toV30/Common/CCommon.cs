/*
 * Holds two shared helpers for V23-to-V30 conversion. The edit flag mapping is delegated to the V3
 * Common converter, while string-to-bool parsing is done locally.
 */
using System;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;

using V30toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.Common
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
        #region メソッド

        #region GetEditFlag

        /// <summary>
        /// EditFlag変換処理
        /// </summary>
        /// <param name="objEditFlag">EditFlag</param>
        /// <returns>変換EditFlag</returns>
        public static V30.CEnumDefine.EEditFlag GetEditFlag(V23.CEnumDefine.EEditFlag objEditFlag)
        {
            // The V23-to-V30 flag mapping lives in the V3 CCommon, and this method returns its
            // answer unchanged.
            return V30toV30.CCommon.GetEditFlag(objEditFlag);           
        }
        #endregion

        /// <summary>
        /// 文字列からbool値に変更する
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string means false instead of reaching Convert, so "" gives false rather
            // than a FormatException.
            if (strParam == "") return false;
            // Convert.ToBoolean accepts "True" or "False" in any letter case, ignoring surrounding
            // white space, and returns false for null. Any other text, such as "1" or "yes",
            // throws FormatException.
            return Convert.ToBoolean(strParam);
        }
        #endregion
    }
    #endregion
}
