using System;

using V79Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using V322Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V322toV79.Common
{
    /// <summary>
    /// Static helpers shared by the V322 to V79 converters.
    /// </summary>
    public  class CCommon
    {
        /// <summary>
        /// Maps an edit flag one-to-one by name. Any value not listed falls back to Check, so a
        /// flag added to the V322 enum later is converted as Check rather than rejected.
        /// </summary>
        public static V79Device.EEditFlag GetEditFlag(V322Device.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V322Device.EEditFlag.Update:
                    return V79Device.EEditFlag.Update;
                case V322Device.EEditFlag.None:
                    return V79Device.EEditFlag.None;
                case V322Device.EEditFlag.Add:
                    return V79Device.EEditFlag.Add;
                case V322Device.EEditFlag.Check:
                    return V79Device.EEditFlag.Check;
                case V322Device.EEditFlag.AddFromAuto:
                    return V79Device.EEditFlag.AddFromAuto;
                case V322Device.EEditFlag.UpdateFromAuto:
                    return V79Device.EEditFlag.UpdateFromAuto;
                case V322Device.EEditFlag.DeleteFromAuto:
                    return V79Device.EEditFlag.DeleteFromAuto;
                default :
                    return V79Device.EEditFlag.Check;
            }
        }

        /// <summary>
        /// Turns a stored text flag into a bool. An empty string gives false. Any other text goes
        /// to Convert.ToBoolean, which accepts only "True" or "False" (any case, surrounding spaces
        /// allowed) and throws FormatException on anything else.
        /// </summary>
        public static Boolean ChengeBoolean(String strParam)
        {
            Boolean flag = false;
            // This check is needed because Convert.ToBoolean throws on an empty string. A null
            // string does not reach it and gives false from Convert.ToBoolean.
            if (strParam == "")
            {
                return flag;
            }
            flag = System.Convert.ToBoolean(strParam);
            return flag;
        }
    }
}
