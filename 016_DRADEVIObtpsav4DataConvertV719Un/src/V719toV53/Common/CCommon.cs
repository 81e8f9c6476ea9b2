// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device;

    /// <summary>
    /// Helpers shared by the V74-to-V53 converters.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// EditFlag変換関数
        /// </summary>
        /// <param name="objEditFlag">変換元のEditFlag</param>
        /// <returns>変換先のEditFlag</returns>
        /// <remarks></remarks>
        public static DataObjectV53.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Every matching case returns directly, so this holder is returned only when no case
            // matches.
            DataObjectV53.Device.Common.CEnumDefine.EEditFlag retData = default(DataObjectV53.Device.Common.CEnumDefine.EEditFlag);

            // Each value maps to the V53 member of the same name. A value outside these seven
            // leaves retData at its zero default instead of raising an error.
            switch (objEditFlag)
            {
                // For example, a V719 Modified flag returns V53 Modified straight from this case,
                // without touching retData.
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                // OnErrorDuplicate keeps its own V53 value instead of being merged into plain
                // OnError.
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return retData;
        }

        //----UseTypeFunctionProviso
        public static string ConvertFunctionLimitV719toV53forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Every branch below overwrites this starting value, so an empty string is never
            // returned.
            string retData = "";
            // The comparison is case-sensitive, so "off" or "OFF" does not match; a null source is
            // also not "Off" and falls through to the option check.
            if ("Off".Equals(source))
            {
                // Only the exact value "Off" is passed through unchanged.
                retData = "Off";
            }
            else if (oAppOption.BulkFunctionConvertTrueIsColor == true)
            {
                // Any other source value, such as "On" or an empty string, is decided by the
                // option alone: with BulkFunctionConvertTrueIsColor true it becomes "All".
                retData = "All";
            }
            else
            {
                // With the option false, every value other than "Off" becomes "BlackOnly"; the
                // source text itself is not looked at further.
                retData = "BlackOnly";
            }
            // The result is always one of the three strings "Off", "All" or "BlackOnly".
            return retData;
        }
        //----UseTypeFunctionProviso

    }
}
