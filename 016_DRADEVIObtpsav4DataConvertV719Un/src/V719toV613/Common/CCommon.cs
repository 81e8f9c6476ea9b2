// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Common
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Holds the static value mappings the V719 to V613 converters call for edit flags and print
    /// limits; it keeps no state.
    /// </summary>
    public class CCommon
    {
        public static DataObjectV613.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Returned only when the source flag matches none of the cases below, giving the
            // default of the V613 enum.
            DataObjectV613.Device.Common.CEnumDefine.EEditFlag rtnEditFlag = default(DataObjectV613.Device.Common.CEnumDefine.EEditFlag);

            // Seven flags are mapped to the member of the same name and returned at once; for
            // example, OnErrorDuplicate gives OnErrorDuplicate.
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return rtnEditFlag;
        }

        public static string ConvertFunctionLimitV719toV613forPrint(string source, CAppOption oAppOption)
        {
            // The local is cleared to null, but each branch below assigns it, so the method never
            // returns null.
            string ConvertFunctionLimitV719toV613forPrint = default(string);
            ConvertFunctionLimitV719toV613forPrint = null;
            // Only the exact string Off is kept. Null, an empty string or any other text counts as
            // a restricted value and is mapped by the option.
            if (("Off").Equals(source))
            {
                ConvertFunctionLimitV719toV613forPrint = "Off";
            }
            else
            {
                // When set, the option turns every non-Off value into All; when unset, into
                // BlackOnly. oAppOption is read only on this path.
                if (oAppOption.BulkFunctionConvertTrueIsColor == true)
                {
                    ConvertFunctionLimitV719toV613forPrint = "All";
                }
                else
                {
                    ConvertFunctionLimitV719toV613forPrint = "BlackOnly";
                }
            }

            return ConvertFunctionLimitV719toV613forPrint;
        }

    }
}
