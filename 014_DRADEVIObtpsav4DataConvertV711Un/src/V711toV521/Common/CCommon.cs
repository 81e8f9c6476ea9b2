/*
 * Holds helpers shared by the V711-to-V521 converters. One maps an edit flag between the two
 * versions' enums member by member. The other turns a V711 function-limit string into the value
 * used for printing, depending on an application option.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common
{
    public class CCommon
    {

        public static DataObjectV521.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {


            // Each of the seven listed flags maps to the V521 member of the same name; any other
            // value falls through to the V521 enum's default, zero value.
            switch (objEditFlag)
            {
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }


            return default(DataObjectV521.Device.Common.CEnumDefine.EEditFlag);
        }

        public static string ConvertFunctionLimitV711toV521forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Only the exact string "Off" is kept, compared case-sensitively; anything else,
            // including null, becomes "All" when BulkFunctionConvertTrueIsColor is true and
            // "BlackOnly" otherwise. For example, "BlackOnly" with the option true gives "All",
            // and "off" with the option false gives "BlackOnly".
            if ("Off".Equals(source) == true)
            {
                return "Off";
            }
            else
            {
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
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
