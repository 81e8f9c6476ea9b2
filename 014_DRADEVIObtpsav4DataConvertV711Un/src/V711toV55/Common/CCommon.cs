/*
 * Maps V711 values to V55 ones for the V711-to-V55 converters. It provides an edit-flag
 * translation and a print function-limit string translation, both static.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Common
{
    public class CCommon
    {
        /// <summary>
        /// Only Registered, Modified and Appended are mapped. Deleted, NotRegistered, OnError,
        /// OnErrorDuplicate and any other V711 value return default, the V55 enum's zero value.
        /// </summary>
        public static DataObjectV55.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
            return default(DataObjectV55.Device.Common.CEnumDefine.EEditFlag);
        }

        /// <summary>
        /// Exactly "Off" stays "Off". Anything else, null included, gives "All" when
        /// BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example, "All" with
        /// the option clear gives "BlackOnly".
        /// </summary>
        public static string ConvertFunctionLimitV711toV55forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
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
