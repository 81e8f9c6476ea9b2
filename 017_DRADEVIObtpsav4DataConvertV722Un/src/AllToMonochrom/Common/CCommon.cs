/*
 * Helpers for the Monochrom conversion. GetEditFlag passes the four known edit flags through and
 * turns any other value into Registered. ConvertFunctionLimitForMonochrom reduces a function-limit
 * string to "All" or "Off", or to an empty string for null. The UserAuth updaters call the string
 * mapper on each *2 limit field and write the result back in place.
 */
using static DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.Common
{
    /// <summary>
    /// 機能制限
    /// </summary>
    public class CCommon
    {
        /// <summary>
		/// 編集フラグを取得
		/// </summary>
		/// <param name="objEditFlag">編集対象の編集フラグ</param>
		/// <returns>編集判定結果</returns>
		public static EEditFlag GetEditFlag(EEditFlag objEditFlag)
        {
            // Each listed flag maps to itself, and any value not listed returns
            // Registered.
            switch (objEditFlag)
            {
                case EEditFlag.Registered:
                    return EEditFlag.Registered;

                case EEditFlag.Appended:
                    return EEditFlag.Appended;

                case EEditFlag.Deleted:
                    return EEditFlag.Deleted;

                case EEditFlag.Modified:
                    return EEditFlag.Modified;

                default:
                    return EEditFlag.Registered;
            }
        }

        /// <summary>
        /// 機能制限をMonochromモデル用に変換する
        /// </summary>
        /// <param name="source">機能制限</param>
        /// <param name="bBlackToAll">黒のみの制限設定は有効か</param>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            // A null input returns an empty string rather than "Off", so a missing field ends up
            // different from the "Off" that unknown values get.
            if (source == null)
            {
                return "";
            }

            switch (source)
            {
                case "All":
                    return source;
                // When bBlackToAll is false, the case breaks out and reaches the final return. So
                // ("BlackOnly", false) gives "Off" and ("BlackOnly", true) gives "All".
                case "BlackOnly":
                    if (bBlackToAll)
                    {   // 黒のみの制限設定が有効な場合でもMonochromモデルの場合は使用不可
                        return "All";
                    }
                    break;
                case "Off":
                    return source;
            }
            // Every other string ends here as "Off", including "" and case variants such as "all",
            // because string switch matching is exact.
            return "Off";
        }
    }
}
