/*
 * Shared helpers for converting V79 data to V61. One maps edit flags between the two separate enum
 * types; the other turns a V79 print function limit into its V61 value according to the host's
 * CAppOption.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.Common
{

    public class CCommon
    {

        /// <summary>
        /// Maps each of the seven listed V79 flags to the V61 flag of the same name. Any other
        /// value falls through to default(EEditFlag), the enum's zero value.
        /// </summary>
        public static DataObjectV61.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return default(DataObjectV61.Device.Common.CEnumDefine.EEditFlag);
        }

        public static string ConvertFunctionLimitV79toV61forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            string dest = default(string);
            // Only the exact, case-sensitive string "Off" is kept. Every other input, null and
            // "BlackOnly" included, becomes "All" when BulkFunctionConvertTrueIsColor is set and
            // "BlackOnly" otherwise, so oAppOption must be non-null unless source is "Off".
            // Example: "BlackOnly" with the option on yields "All".
            if ("Off".Equals(source))
            {
                dest = "Off";
            }
            else
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    dest = "All";
                }
                else
                {
                    dest = "BlackOnly";
                }
            }
            return dest;
        }


    }

}
