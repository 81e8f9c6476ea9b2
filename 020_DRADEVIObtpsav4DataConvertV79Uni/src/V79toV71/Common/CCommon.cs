

/*
 * Shared value mappings for the V79-to-V71 converters. GetEditFlag translates the edit-flag enum
 * member by member, and ConvertFunctionLimitV79toV71forPrint reduces a function-limit string to a
 * print setting chosen by the app option. Both methods are static and keep no state, so call order
 * does not matter. CTrack.ConvertItem calls GetEditFlag for every non-null track entry it
 * converts.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Common
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71;

    public class CCommon
    {

        /// <summary>
        /// Each V74 flag maps to the V71 member of the same name. A value not listed leaves Result
        /// at the V71 enum's zero value.
        /// </summary>
        public static DataObjectV71.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            DataObjectV71.Device.Common.CEnumDefine.EEditFlag Result = default(DataObjectV71.Device.Common.CEnumDefine.EEditFlag);

            // Each matched case returns straight away.
            switch (objEditFlag)
            {
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only when no case matched, for example an integer cast to the V79 enum that
            // names no listed member. No error is raised in that case.
            return Result;
        }

        /// <summary>
        /// FuctionLimit For BulkExport
        /// </summary>
        public static string ConvertFunctionLimitV79toV71forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            string destValue = default(string);


            // Calling Equals on the literal means a Nothing source returns False instead of
            // throwing.
            if ("Off".Equals(source))
            {
                // oAppOption is read only when source is not "Off", so a null option goes
                // unnoticed for "Off" input.
                destValue = "Off";
            }
            else if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                // Any non-Off value, including null or empty, counts as enabled. With the option
                // set, an input such as "On" becomes "All"; without the option, the same input
                // becomes "BlackOnly".
                destValue = "All";
            }
            else
            {
                destValue = "BlackOnly";
            }

            return destValue;
        }

    }

}
