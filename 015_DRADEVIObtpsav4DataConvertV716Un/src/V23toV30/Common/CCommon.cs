using System;

/// <summary>
///   CCommon クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.Common
{
    /// <summary>
    ///   データ変換ユーティリティ クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        ///   CEnumDefine.EEditFlag(V23)=>CEnumDefine.EEditFlag(V30)変換
        /// </summary>
        /// <param name="objEditFlag">変換前の編集フラグ</param>
        /// <returns>変換後の編集フラグ</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag GetEditFlag(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The V30 library does the mapping of the edit flag. Unlike the V716 CCommon, no rule
            // for unknown values is set here.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag);
        }

        /// <summary>
        ///   文字列Boolean変換
        /// </summary>
        /// <remarks>
        ///   例外発生ケース：
        ///   [1]無効な引数 が含まれています。例えば "SAMPLE" を渡しています。
        /// </remarks>
        /// <param name="strParam">変換したいStringパラメーター</param>
        /// <returns>変換したBooleanパラメーター</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // Only String.Empty gives false here. null and any text other than true or false, such
            // as "SAMPLE", go to Convert.ToBoolean, which throws FormatException for bad text.
            if (strParam == String.Empty)
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }

    }
}
