// Written from the V79toV61 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Common
{

    public class CCommon
    {

        /// <summary>
        /// Each of the seven listed V719 flags maps to the V61 member of the same name. Any other
        /// value falls through to the default return.
        /// </summary>
        public static DataObjectV61.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Unlisted flags yield the enum's zero value.
            return default(DataObjectV61.Device.Common.CEnumDefine.EEditFlag);
        }

        /// <summary>
        /// Only an exact "Off" stays "Off". Every other value, including null or "BlackOnly",
        /// becomes "All" when BulkFunctionConvertTrueIsColor is set, and "BlackOnly" otherwise.
        /// Example: "BlackOnly" with the option set gives "All".
        /// </summary>
        public static string ConvertFunctionLimitV719toV61forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            string dest = default(string);
            // Calling Equals on the literal keeps a null source from throwing here. Null compares
            // unequal and takes the else branch. The compare is case-sensitive, so "off" is not
            // treated as "Off".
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
