/*
 * GetEditFlag maps a V40 edit flag to the V716 flag of the same name, and ChengeBoolean turns a
 * string into a bool.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.Common
{
    public class CCommon
    {
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                // Any V40 value not listed above becomes Modified.
                default:
                    return CEnumDefine.EEditFlag.Modified;
            }
        }

        public static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is caught here. Null goes on to Convert.ToBoolean, which
            // returns false for it, and any text other than true or false, in any letter case,
            // throws FormatException.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
    }
}
