// Written from the V77toV67 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Common
{

    /// <summary>
    /// Helpers shared by the V71 to V67 converters.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each V71 edit flag to the V67 member of the same name. A value matching no case
        /// returns the V67 enum's default zero value.
        /// </summary>
        public static DataObjectV67.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            DataObjectV67.Device.Common.CEnumDefine.EEditFlag rtn = default(DataObjectV67.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    rtn = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
            }
            return rtn;

        }

        /// <summary>
        /// "Off" stays "Off". Any other value, Nothing included, becomes "All" when
        /// BulkFunctionConvertTrueIsColor is set, else "BlackOnly". For example, "On" with the
        /// option off gives "BlackOnly". The comparison is ordinal and case-sensitive, so "off" is
        /// not treated as "Off".
        /// </summary>
        public static string ConvertFunctionLimitV719toV67forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            if (("Off".Equals(source)))
            {
                return "Off";
            }
            else
            {
                if ((oAppOption.BulkFunctionConvertTrueIsColor))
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
