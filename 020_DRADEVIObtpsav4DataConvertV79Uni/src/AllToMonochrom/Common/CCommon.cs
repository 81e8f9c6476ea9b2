//DataObject参照
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.AllToMonochrom.Common
{
    #region クラス

    /// <summary>
    /// コモン情報コンバート処理
    /// </summary>
    public class CCommon
    {

        #region パブリックメソッド

        /// <summary>
        /// 編集フラグのコンバート処理
        /// </summary>
        /// <param name="objEditFlag">編集フラグ] IN/OUT引数</param>
        /// <returns>編集フラグ</returns>
        public static DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // The argument and the result are the same enum type, so each of the four named flags
            // below is returned unchanged.
            switch (objEditFlag)
            {
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                // Any other value, such as an integer cast to the enum, comes back as Registered.
                default:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// 機能制限項目のコンバート処理
        /// </summary>
        /// <param name="source">機能制限項目限定項目（コンバート元）</param>
        /// <param name="bBlackToAll">Appオプション情報</param>
        /// <returns>機能制限項目（コンバート済み）</returns>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            // Without this check a null would reach the switch's default and come back as "Off";
            // here it comes back as an empty string instead.
            if (source == null)
            {//null
                return "";
            }

            // Matching is exact and case sensitive, so "all" or " Off" fall to the default and
            // become "Off".
            switch (source)
            {
                case "All":
                    return source;
                case "BlackOnly":
                    //黒のみがTrue
                    if (bBlackToAll == true)
                    {
                        return "All";
                    }
                    // With bBlackToAll false, "BlackOnly" leaves the switch here, and the final
                    // return turns it into "Off"; with bBlackToAll true it has already become
                    // "All" above.
                    break;
                case "Off":
                    return source;
                default:
                    return "Off";

            }

            // This return is reached only from the BlackOnly case when bBlackToAll is false.
            return "Off";
        }
        #endregion

    }
    #endregion

}
