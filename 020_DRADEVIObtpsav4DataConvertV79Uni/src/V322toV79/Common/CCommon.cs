/*
 * Shared helpers for the V322 to V79 converters: one maps edit flags between the two enum sets,
 * the other turns string flags into booleans.
 */
using System;

using V79Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using V322Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common
{
    public  class CCommon
    {
        /// <summary>
        /// The four named flags map to the V79 value of the same name; any other value falls back
        /// to Registered.
        /// </summary>
        public static V79Device.EEditFlag GetEditFlag(V322Device.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V322Device.EEditFlag.Modified:
                    return V79Device.EEditFlag.Modified;
                case V322Device.EEditFlag.Registered:
                    return V79Device.EEditFlag.Registered;
                case V322Device.EEditFlag.Appended:
                    return V79Device.EEditFlag.Appended;
                case V322Device.EEditFlag.Deleted:
                    return V79Device.EEditFlag.Deleted;
                default :
                    return V79Device.EEditFlag.Registered;
            }
        }

        /// <summary>
        /// An empty string returns false. Anything else goes to Convert.ToBoolean, which accepts
        /// true or false in any letter case with surrounding spaces and returns false for null. Any
        /// other text throws FormatException.
        /// </summary>
        public static Boolean ChengeBoolean(String strParam)
        {
            Boolean flag = false;
            if (strParam == "")
            {
                return flag;
            }
            flag = System.Convert.ToBoolean(strParam);
            return flag;
        }
    }
}
