


/*
 * Translates V711 values into their V54 counterparts for the V711-to-V54 converters. It offers an
 * edit-flag enum mapping and a print function-limit string mapping, both static and stateless.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Common
{
    using static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine;

    public class CCommon
    {
        /// <summary>
        /// Each of the seven listed V711 flags maps to the V54 flag of the same name. Any other
        /// value reaches the final return and yields default(EEditFlag), the V54 enum's zero value.
        /// </summary>
        public static EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return EEditFlag.OnErrorDuplicate;
                break;
            }

            return default(EEditFlag);
        }


        /// <summary>
        /// Only the exact, case-sensitive string "Off" passes through. Every other source,
        /// including null, becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
        /// otherwise. For example, "BlackOnly" with the option set gives "All". oAppOption is read
        /// only when source is not "Off", so a null option throws only on that path.
        /// </summary>
        public static string ConvertFunctionLimitV711toV54forPrint(string source, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {

            if (string.Equals("Off", source))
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
