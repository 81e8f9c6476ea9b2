/*
 * Maps edit flags and function-limit strings when settings from a full-color machine are converted
 * for a monochrome one. GetEditFlag passes the four listed flags through unchanged and turns any
 * other value into Registered. ConvertFunctionLimitForMonochrom returns an empty string for null.
 * It keeps "All" and "Off" as they are. "BlackOnly" becomes "All" when bBlackToAll is true and
 * "Off" when it is false. Every other string becomes "Off".
 */
using EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag;
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common
{
    /// <summary>
    /// Commonデータクラス
    /// フルカラー機から、モノクロ機へ変換する。
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 編集単位を変換する。
        /// </summary>
        /// <param name="objEditFlag">変換元のオブジェクト</param>
        /// <returns>変換結果</returns>
        public static EEditFlag GetEditFlag(EEditFlag objEditFlag)
        {
            // 変換処理

            switch (objEditFlag)
            {
                case EEditFlag.Registered:
                    return EEditFlag.Registered;
                case EEditFlag.Appended:
                    return EEditFlag.Appended;
                case EEditFlag.Modified:
                    return EEditFlag.Modified;
                case EEditFlag.Deleted:
                    return EEditFlag.Deleted;
                
                // Any flag not listed above becomes Registered.
                default:
                    return EEditFlag.Registered;
            }
        }

        /// <summary>
        /// 機能制限の設定を変換する。
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="bBlackToAll">モノクロからすべて</param>
        /// <returns>変換後</returns>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            // A null source returns this empty string, not "Off", so a caller that writes the
            // result back stores "" for a null field.
            string strRet = "";
            if (source == null)
            {
                return strRet;
            }

            switch(source)
            {
                case "All":
                    return source;

                case "BlackOnly":
                    if (bBlackToAll)
                    {
                        return "All";
                    }
                    // With bBlackToAll false, "BlackOnly" leaves the switch here and reaches the
                    // final return, so it becomes "Off".
                    break;

                case "Off":
                    return source;

                default:
                    return "Off";
            }

            // Only "BlackOnly" with bBlackToAll false reaches this line; every other case returns
            // inside the switch.
            return "Off";
        }
    }
}
