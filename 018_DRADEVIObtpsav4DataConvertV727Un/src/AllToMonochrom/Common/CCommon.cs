/*
 * Helpers for the monochrome-model conversion. One keeps an edit flag within the same enum type,
 * and the other rewrites a function-limit string to "All" or "Off", or to an empty string for
 * null. The UserAuth converters in this conversion call ConvertFunctionLimitForMonochrom on their
 * Copy2, Print2 and PrintSend2 fields, passing the app option that decides what "BlackOnly"
 * becomes.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.AllToMonochrom.Common
{
    public class CCommon
    {
        #region パブリック処理
        /// <summary>
        /// 編集フラグ科目処理
        /// </summary>
        /// <param name="objEditFlag">編集フラグ（変換元）</param>
        /// <returns>編集フラグ（変換後）</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each listed flag maps to itself. Any other value, including Modified or an
            // undefined integer cast to the enum, ends up as Modified.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag oRetEditFlag = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag();

            // The zero-initialised value above is never returned, because each branch, default
            // included, assigns oRetEditFlag.
            switch (objEditFlag)
            {
            case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
                oRetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted:
                oRetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered:
                oRetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            default:
                oRetEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            }

            return oRetEditFlag;
        }

        /// <summary>
        /// 機能制限処理（モノクロモデルに変更する）
        /// </summary>
        /// <param name="source">機能制限（変換元）</param>
        /// <param name="bBlackToAll">trueの場合モノクロだけの機能制限も「すべて許可」に、falseの場合モノクロだけの機能制限は「許可しない」に変更する。</param>
        /// <returns>機能制限（変換後）</returns>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            // This stays empty only for null input; every non-null input leaves as "All" or "Off".
            string ret = string.Empty;

            if (source == null) return ret;
            // Matching is exact and case-sensitive, so "all" or " All" fall through to default and
            // become "Off".
            switch (source)
            {
                case "All":
                    ret = source;
                    break;
                // Example: "BlackOnly" with bBlackToAll true gives "All", and with false gives
                // "Off", so a black-only permission is either widened to full or removed.
                case "BlackOnly":
                    if (bBlackToAll)
                        ret = "All";
                    else
                        ret = "Off";

                    break;
                case "Off":
                    ret = source;
                    break;
                // Empty strings and any unrecognised value are mapped to "Off", which disallows
                // the function.
                default:
                    ret = "Off";
                    break;
            }

            return ret;
        }

        #endregion

    }
}
