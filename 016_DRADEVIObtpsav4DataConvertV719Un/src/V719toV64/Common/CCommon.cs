// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV64;
    using DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common;


    /// <summary>
    /// Shared helpers for the V7.19 to V6.4 converters: the edit-flag mapping that every converter
    /// above calls, and a mapping for a function-limit string.
    /// </summary>
    public class CCommon
    {
        public static DataObjectV64.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Fallback for an input that matches none of the seven cases: the enum's default,
            // which is its zero value.
            CEnumDefine.EEditFlag editFlag = default(CEnumDefine.EEditFlag);
            // Each named V7.19 flag maps to the V6.4 flag of the same name and returns at once.
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only for a value outside the listed cases, such as an undefined number cast
            // to the enum.
            return editFlag;
        }

        public static string ConvertFunctionLimitV719toV64forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            string strFunctionLimit = default(string);

            // Only the exact, case-sensitive string "Off" passes through unchanged. Null or any
            // other text, including "BlackOnly" or "All", goes to the else branch and is replaced.
            if ("Off".Equals(source))
            {
                strFunctionLimit = "Off";
            }
            else
            {
                // oAppOption is dereferenced only on this branch. Example: source "BlackOnly" with
                // BulkFunctionConvertTrueIsColor true yields "All"; with it false, any value other
                // than "Off" yields "BlackOnly".
                if (oAppOption.BulkFunctionConvertTrueIsColor)
                {
                    strFunctionLimit = "All";
                }
                else
                {
                    strFunctionLimit = "BlackOnly";
                }
            }
            return strFunctionLimit;
        }

    }
}
