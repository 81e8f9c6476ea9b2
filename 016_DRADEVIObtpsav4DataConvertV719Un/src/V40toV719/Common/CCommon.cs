// Written from the V40toV722 copy of this class in DataConvertV722 (017), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV719.Common
{
    public class CCommon
    {
        /// <summary>
        /// Maps V40 edit flags onto V719 ones by name. Any value that is not listed becomes Registered,
        /// so new V40 members are silently treated as unchanged.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                default:
                    return CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// An empty string counts as false. Other text goes through Convert.ToBoolean, so "True" or
        /// "false" parse but "1" or "yes" throw FormatException, and null returns false.
        /// </summary>
        public static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
                return false;
            return System.Convert.ToBoolean(strParam);
        }
    }
}
