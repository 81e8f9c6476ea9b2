// Written from the V79toV65 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65.Common
{
    /// <summary>
    /// Static helpers that map source-model values to their destination-model counterparts for the
    /// V719toV65 converters.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each source edit flag to the destination flag of the same name. A value that
        /// matches no case returns the destination enum's default, its zero value.
        /// </summary>
        public static DataObjectV65.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return default(DataObjectV65.Device.Common.CEnumDefine.EEditFlag);
        }

        public static string ConvertFunctionLimitV719toV65forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Calling Equals on the literal lets a null source fall through to the else branch
            // instead of throwing. Only the exact string "Off" stays "Off".
            if ("Off".Equals(source))
            {
                return "Off";
            }
            else
            {
                // Every other value, including null or an unknown string, becomes "All" when
                // BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example,
                // "On" with the option false gives "BlackOnly". oAppOption is read only in this
                // branch.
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
