// Written from the V322toV722 copy of this class in DataConvertV722 (017), read as V7.7.
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V322toV77.Common
{
    using EEditFlag_integer = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlag_real = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag;

    /// <summary>
    /// Maps V322 settings values onto their V77 counterparts and has no state of its own.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Create edit flag
        /// </summary>
        /// <param name="objEditFlag">Source</param>
        /// <returns>Destination</returns>
        public static EEditFlag_real GetEditFlag(EEditFlag_integer objEditFlag)
        {
            // Each known edit flag maps to the V77 member of the same name. Any other value
            // becomes Registered, so an unknown flag never gets passed on as a pending change.
            switch (objEditFlag)
            {
                case EEditFlag_integer.Registered:
                    return EEditFlag_real.Registered;
                case EEditFlag_integer.Deleted:
                    return EEditFlag_real.Deleted;
                case EEditFlag_integer.Appended:
                    return EEditFlag_real.Appended;
                case EEditFlag_integer.Modified:
                    return EEditFlag_real.Modified;
                default:
                    return EEditFlag_real.Registered;
            }
        }

        /// <summary>
        /// Convert boolean type
        /// </summary>
        /// <param name="strParam">Source</param>
        /// <returns>Destiontion</returns>
        public static bool ChengeBoolean(String strParam)
        {
            // An empty string counts as false, because Convert.ToBoolean throws FormatException on
            // "". Other text that is not "True" or "False" (in any case) still throws. Null
            // reaches Convert.ToBoolean and returns false.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
    }
}
