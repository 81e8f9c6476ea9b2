
/*
 * Shared helpers for the V711 to V53 converters. One maps a function limit string for
 * print-related functions using the application option. The other maps the V711 edit flag onto the
 * V53 edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Common
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    public class CCommon
    {

        // ##### 「無効」を除く機能制限値について値が I/F で異なる場合、変換する
        public static string ConvertFunctionLimitV711toV53forPrint(string source, CAppOption oAppOption)
        {
            // Only the exact string "Off" passes through. Any other value, including null, is
            // replaced, and oAppOption is read only in that case. Example: "BlackOnly" with
            // BulkFunctionConvertTrueIsColor true yields "All", and with it false yields
            // "BlackOnly".
            if ("Off".Equals(source))
            {
                return "Off";
            }
            else if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                // ユーザー作成
                return "All"; // V34 All = V1.0 Color
            }
            else
            {
                // シナリオ作成
                return "BlackOnly"; // V34 BlackOnly = V1.0 BW
            }
        }

        /// <summary>
        /// Maps by the numeric value of the V711 flag rather than by name, so the V711 numbering must
        /// match the cases here.
        /// </summary>
        public static DataObjectV53.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Values 0, 1 and 2 map to Deleted and 3 through 6 map to Appended; for example, a
            // V711 value of 4 becomes Appended. The bare 0 case needs no cast, because the literal
            // 0 converts to any enum.
            switch (objEditFlag)
            {
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)1:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case 0:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)2:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)3:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)4:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)5:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)6:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            }
            // Any V711 value outside 0 to 6 falls through to the zero value of the V53 enum.
            return default(DataObjectV53.Device.Common.CEnumDefine.EEditFlag);
        }

    }
}
