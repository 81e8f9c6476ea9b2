

/*
 * Maps V711 values to V51 ones. Edit flags are mapped by name. The print function limit goes from
 * a V711 string to "Off", "All" or "BlackOnly", with the choice between colour and black only
 * taken from CAppOption.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

    public class CCommon
    {

        /// <summary>
        /// Maps each V711 edit flag to the V51 flag of the same name. A value not listed falls
        /// through and returns the enum's zero value instead of raising an error.
        /// </summary>
        public static v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Each of the seven listed flags returns at once, so Deleted, NotRegistered, OnError
            // and OnErrorDuplicate are carried over too. The V422 and V50 mappings, by contrast,
            // handle only three flags.
            switch (objEditFlag)
            {
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return CEnumDefine.EEditFlag.OnError;
                    break;
                case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return default(v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag);
        }
        //'Update by 20150710 For Setup List Function Modify(PDL->ALL) For Task 15227
        public static string ConvertFunctionLimitV711toV51forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The comparison with "Off" is exact and case-sensitive, so "off", an empty string and
            // null all fall to the else branch. Example: "On" with BulkFunctionConvertTrueIsColor
            // false gives "BlackOnly"; with it true, "All".
            if ("Off".Equals(source))
            {
                return "Off";
            }
            else
            {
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
