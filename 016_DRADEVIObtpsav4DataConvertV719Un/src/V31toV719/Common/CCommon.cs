// Written from the V31toV722 copy of this class in DataConvertV722 (017), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.Common
{
    public class CCommon
    {
        /// <summary>
        /// Maps V31 edit flags to their V719 counterparts by name. Any value not listed falls back
        /// to Registered instead of throwing.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V31.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                case V31.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                case V31.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                case V31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                default: return CEnumDefine.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to Convert.ToBoolean, so null gives
        /// false and text other than "True" or "False" throws FormatException.
        /// </summary>
        public static Boolean ChengeBoolean(String strParam)
        {
            if (strParam == "") return false;
            return Convert.ToBoolean(strParam);
        }
    }
}
