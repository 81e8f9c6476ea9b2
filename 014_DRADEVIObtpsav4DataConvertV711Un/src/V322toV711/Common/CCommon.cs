/*
 * Helpers shared by the V3.2.2-to-V7.1.1 converters: one maps the edit-state enum between the two
 * versions, and one turns a text flag into a boolean.
 */
using SourceEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common
{
    /// <summary>
    /// 共通クラス 
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 管理方法取得
        /// </summary>
        /// <param name="objEditFlag">編集状態フラグ</param>
        /// <returns>管理方法</returns>
        public static CEnumDefine.EEditFlag GetEditFlag(SourceEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case SourceEnumDefine.EEditFlag.Appended:
                    return (CEnumDefine.EEditFlag.Appended);

                case SourceEnumDefine.EEditFlag.Registered:
                    return (CEnumDefine.EEditFlag.Registered);


                case SourceEnumDefine.EEditFlag.Deleted:
                    return (CEnumDefine.EEditFlag.Deleted);




                // Any other source value maps to Deleted, the same result as an explicit Deleted.
                default:
                    return (CEnumDefine.EEditFlag.Deleted);
            }
        }

        /// <summary>
        /// 文字列を論理値に変換
        /// </summary>
        /// <param name="strParam">論理値に変換する文字列</param>
        /// <returns>変換後の論理値</returns>
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without parsing. Any other text goes to
            // Convert.ToBoolean, which accepts "True" or "False" in any case with surrounding
            // whitespace, returns false for null, and throws FormatException otherwise.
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
