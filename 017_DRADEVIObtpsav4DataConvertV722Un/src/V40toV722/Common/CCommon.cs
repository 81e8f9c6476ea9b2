using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V40toV722.Common
{
    public class CCommon
    {
        /// <summary>
        /// Maps V40 edit flags onto V722 ones by name. Any value that is not listed becomes None,
        /// so new V40 members are silently treated as unchanged.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Change:
                    return CEnumDefine.EEditFlag.Change;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.New:
                    return CEnumDefine.EEditFlag.New;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete:
                    return CEnumDefine.EEditFlag.Delete;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None:
                    return CEnumDefine.EEditFlag.None;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.MoveUp:
                    return CEnumDefine.EEditFlag.MoveUp;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.MoveDown:
                    return CEnumDefine.EEditFlag.MoveDown;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DivideNew:
                    return CEnumDefine.EEditFlag.DivideNew;
                default:
                    return CEnumDefine.EEditFlag.None;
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
