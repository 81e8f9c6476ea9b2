using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Common
{
    using EEditFlag_integer = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlag_real = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag;

    /// <summary>
    /// Maps V322 settings values onto their V722 counterparts and has no state of its own.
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
            // Each known edit flag maps to the V722 member of the same name. Any other value
            // becomes eNothing, so an unknown flag never gets passed on as a pending send.
            switch (objEditFlag)
            {
                case EEditFlag_integer.eSend:
                    return EEditFlag_real.eSend;
                case EEditFlag_integer.eDelete:
                    return EEditFlag_real.eDelete;
                case EEditFlag_integer.eAdd:
                    return EEditFlag_real.eAdd;
                case EEditFlag_integer.eNothing:
                    return EEditFlag_real.eNothing;
                case EEditFlag_integer.eDoNotSend:
                    return EEditFlag_real.eDoNotSend;
                case EEditFlag_integer.eResend:
                    return EEditFlag_real.eResend;
                case EEditFlag_integer.eFromMachine:
                    return EEditFlag_real.eFromMachine;
                default:
                    return EEditFlag_real.eNothing;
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
