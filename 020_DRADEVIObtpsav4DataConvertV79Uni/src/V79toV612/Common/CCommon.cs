
/*
 * Provides V79-to-V612 mappings. GetEditFlag translates an edit flag to the V612 enum value of the
 * same name. ConvertFunctionLimitV79toV612forPrint collapses a V79 print function-limit string to
 * "Off", "All" or "BlackOnly", depending on the product option.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.Common
{
    public class CCommon
    {
        /// <summary>
        /// 変更フラグコンバート
        /// </summary>
        /// <param name="objEditFlag">変換元オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        /// <remarks></remarks>
        public static DataObjectV612.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Returned only when the input matches none of the seven cases, so an unlisted value
            // becomes the V612 enum's default (zero) value.
            DataObjectV612.Device.Common.CEnumDefine.EEditFlag objEdit = default(DataObjectV612.Device.Common.CEnumDefine.EEditFlag);
            // Each of the seven listed V79 flags returns its same-named V612 flag directly.
            switch (objEditFlag)
            {
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return objEdit;
        }

        public static string ConvertFunctionLimitV79toV612forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The match is ordinal and case-sensitive, so only exactly "Off" stays "Off"; null or
            // any other text goes to the option check.
            if ("Off".Equals(source))
            {
                return "Off";
            }
            else
            {
                // Every non-"Off" value loses its original text. For example, "On" becomes "All"
                // when BulkFunctionConvertTrueIsColor is true and "BlackOnly" when it is false.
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
