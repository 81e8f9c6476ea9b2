using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V40toV716.Common
{
    public class CCommon
    {
        /// <summary>
        /// Maps V40 edit flags one to one onto V716 flags. Any unlisted value falls back to Up.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NI:
                    return CEnumDefine.EEditFlag.NI;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add:
                    return CEnumDefine.EEditFlag.Add;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Del:
                    return CEnumDefine.EEditFlag.Del;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Up:
                    return CEnumDefine.EEditFlag.Up;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Lock:
                    return CEnumDefine.EEditFlag.Lock;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Unlock:
                    return CEnumDefine.EEditFlag.Unlock;
                case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Init:
                    return CEnumDefine.EEditFlag.Init;
                default:
                    return CEnumDefine.EEditFlag.Up;
            }
        }

        /// <summary>
        /// An empty string gives false. Other text goes to Convert.ToBoolean, so "True"/"false"
        /// parse and anything else throws FormatException.
        /// </summary>
        public static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
    }
}
