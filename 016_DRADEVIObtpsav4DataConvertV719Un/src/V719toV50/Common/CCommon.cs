// Written from the V79toV50 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common
{

    /// <summary>
    /// Static helpers shared by the V719-to-V50 converters. CTrack and CUser both take their
    /// EditFlag mapping from here, and CUser also maps its copy, print and print-send limits
    /// through ConvertFunctionLimitV719toV50forPrint.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 更新フラグをV50に変換
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Fallback result, returned when the source flag matches none of the cases below. The
            // default of an enum is its zero value.
            DataObjectV50.Device.Common.CEnumDefine.EEditFlag enumEditFlagV50 = default(DataObjectV50.Device.Common.CEnumDefine.EEditFlag);

            // 更新フラグの設定
            switch (objEditFlag)
            {
                // Each case maps a V719 member to the V50 member of the same name, so the mapping
                // holds even if the two enums number their members differently.
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only for a value outside the seven cases, such as an integer cast to the
            // V719 enum that names no member.
            return enumEditFlagV50;

        }

        /// <summary>
        /// ColorMode値 V74からV50への変換
        /// </summary>
        /// <param name="source">変換前の文字列</param>
        /// <returns>変換後の文字列</returns>
        /// <remarks>
        /// 変換前一致条件：なし
        /// 変換後一致条件：なし
        /// </remarks>
        public static string ConvertFunctionLimitV719toV50forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Only the exact, case-sensitive string "Off" is kept. Every other value, including
            // null and "BlackOnly", is replaced according to the option; for example "BlackOnly"
            // with BulkFunctionConvertTrueIsColor true becomes "All".
            if ("Off".Equals(source))
            {
                return "Off";
            }
            else
            {
                // oAppOption is read only on this branch, so it must be non-null whenever source
                // is not "Off".
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    return "All";
                }
                else
                {
                    return "BlackOnly";
                }
            }
        }

    }

}
