
/*
 * Maps V711 data to V62 data for two cases: it turns a V711 edit flag into the V62 flag of the
 * same name, and it turns a V711 print function-limit string into a V62 one using an application
 * option. Both methods are static and share no state, so they can be called in any order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Common
{
    using static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine;
    using static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;

    public class CCommon
    {

        //******************************************************************************
        //
        // 機能：V711からV62に変換する際のEditFlag変換
        // 条件：
        // 説明：異なるDataObjectのEditFlagを相互に変換するメソッドを提供する
        //
        //******************************************************************************
        public static DataObjectV62.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Maps each member to the one of the same name. Any other value falls through to End
            // Function and returns the enum's default value (0).
            switch (objEditFlag)
            {
                // Cases match by enum member, not by number, so each member maps correctly even if
                // the two enums number their members differently.
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                // A V711 member with no case here gets the default below, so any member added to
                // the V711 enum needs its own case.
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return default(DataObjectV62.Device.Common.CEnumDefine.EEditFlag);
        }


        /// <summary>
        /// Any value other than exactly "Off", including Nothing, becomes "All" when the option is
        /// set and "BlackOnly" otherwise. Example: "On" with the option False gives "BlackOnly".
        /// </summary>
        public static string ConvertFunctionLimitV711toV62forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Equals is called on the literal, so a null source does not throw here. The match is
            // ordinal and case-sensitive, so "off" or " Off" goes on to the option check.
            if (("Off".Equals(source) == true))
            {
                return "Off";
            }

            // oAppOption is read only when source is not "Off", so a null option throws
            // NullReferenceException only on this path.
            if ((oAppOption.BulkFunctionConvertTrueIsColor == true))
            {
                return "All";
            }

            // For example, "Color" with the option True returns "All", while "Off" returns "Off"
            // whatever the option is.
            return "BlackOnly";

        }

    }
}
