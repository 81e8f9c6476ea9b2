// Written from the V79toV51 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

    /// <summary>
    /// Holds static helpers that turn V7.19 values into their V5.1 counterparts.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each of the seven V7.19 edit flags to the V5.1 member with the same name. Any other
        /// input value falls through the switch and gets the default of the V5.1 enum.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Returned only when no case matches. It is the zero value of the V5.1 enum.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag objReturn = default(DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only for a source flag outside the seven cases handled above.
            return objReturn;
        }

        /// <summary>
        /// An exact, case-sensitive "Off" returns "Off". Any other source, including null, returns
        /// "All" if the option flag is set and "BlackOnly" if it is not. For example, "BlackOnly"
        /// with BulkFunctionConvertTrueIsColor true gives "All". oAppOption is read only when
        /// source is not "Off", so it must be non-null in that case.
        /// </summary>
        public static string ConvertFunctionLimitV719toV51forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if ("Off".Equals(source))
            {
                return "Off";
            }

            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                return "All";
            }

            return "BlackOnly";
        }
    }
}
