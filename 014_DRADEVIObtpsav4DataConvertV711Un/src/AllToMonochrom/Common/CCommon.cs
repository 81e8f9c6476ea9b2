/*
 * Adjusts settings data for a monochrome device. GetEditFlag narrows an edit flag to either
 * Modified or Registered. ConvertFunctionLimitForMonochrom rewrites a function-limit string so
 * that BlackOnly never comes out of it. Both methods are static and keep no state, and the
 * UserAuth update classes call the string conversion once per function-limit field, passing the
 * caller's option flag as bBlackToAll.
 */
using static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.Common
{
	public class CCommon
    {
        /// <summary>
        /// EEditFlag 変換
        /// </summary>
        /// <param name="objEditFlag">EEditFlag</param>
        /// <returns>EditFlag</returns>
        public static EEditFlag GetEditFlag(EEditFlag objEditFlag)
        {

			// Only Modified passes through as Modified; Registered and any other enum value map to
			// Registered.
			switch (objEditFlag)
			{
				case EEditFlag.Modified:
					return EEditFlag.Modified;
				case EEditFlag.Registered:
					return EEditFlag.Registered;
				default:
					return EEditFlag.Registered;
			}
        }


        #region 機能制限(Monochrom調整)

        /// <summary>
        /// <para>機能制限(Monochrom調整)</para>
        /// <para>モノクロ機対応・ (ガラモノ対応)</para>
        /// </summary>
        /// <param name="source">変更対象種別新項目</param>
        /// <param name="bBlackToAll">false:BlackOnlyをOffに変更、true:BlackOnlyをAllに変更</param>
        /// <returns>string 変更対象種別旧項目</returns>
        /// <remarks>
        /// 機能制限(Monochrom調整)
        /// </remarks>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            string strFunctionLimit = string.Empty;
            // A null input yields the empty string rather than Off, so null becomes empty while an
            // unrecognised string becomes Off.
            if (source == null)
            {
                //nullだった場合空文字を設定
                strFunctionLimit = string.Empty;
            }
            else
            {
                // The string switch compares exactly and case-sensitively, so blackonly or an
                // empty string fall to default and become Off. Traces: All stays All and Off stays
                // Off. BlackOnly becomes All when bBlackToAll is true and Off when it is false.
                switch (source)
                {
                    //Allの場合は何もしない
                    case "All":
                        strFunctionLimit = source;
                        break;
                    case "BlackOnly":
                        if (bBlackToAll)
                        {
                            strFunctionLimit = "All";
                        }
                        else
                        {
                            strFunctionLimit = "Off";
                        }
                        break;
                    //Offの場合は何もしない
                    case "Off":
                        strFunctionLimit = source;
                        break;
                    //どの値にも当てはまらなかった場合Offを設定
                    default:
                        strFunctionLimit = "Off";
                        break;
                }
            }

            return strFunctionLimit;
        }
        #endregion
    }
}
