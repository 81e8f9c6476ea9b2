/*
 * Provides the V23-to-V716 edit flag mapping and a string-to-bool helper. Despite their names, the
 * alias EEditFlagV30 refers to the V23 enum and EEditFlagV30toV716 refers to the V716 enum.
 * GetEditFlag therefore maps V23 directly to V716 with no V30 step.
 */
using System;

/// <summary>
///   CCommon クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.Common
{
    using EEditFlagV23toV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlagV30toV716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlagV30 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag;


    /// <summary>
    ///   データ変換ユーティリティ クラス
    /// </summary>
    public class CCommon
    {
        /// <summary>
        ///   CEnumDefine.EEditFlag(V23)=>CEnumDefine.EEditFlag(V716)変換
        ///   （変換Routineを通す必要がどうかは状況次第）
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        public static EEditFlagV30toV716 GetEditFlag(EEditFlagV30 objEditFlag)
        {
            // Four named flags map to their same-named V716 values. Any other value, such as an
            // integer cast to the enum outside those four, becomes Modified.
            switch (objEditFlag)
            {
                case EEditFlagV30.Appended: return EEditFlagV30toV716.Appended;
                case EEditFlagV30.Deleted: return EEditFlagV30toV716.Deleted;
                case EEditFlagV30.Modified: return EEditFlagV30toV716.Modified;
                case EEditFlagV30.Registered: return EEditFlagV30toV716.Registered;
                default: return EEditFlagV30toV716.Modified;
            }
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
            // Only the exact empty string short-circuits to false. null also yields false through
            // Convert.ToBoolean, " True " gives true, and "SAMPLE" or whitespace alone throws
            // FormatException.
            if (strParam == String.Empty)
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }

    }
}
