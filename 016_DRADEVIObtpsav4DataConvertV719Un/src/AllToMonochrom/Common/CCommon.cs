/*
 * Normalizes values for a monochrome conversion. GetEditFlag passes the four known edit flags
 * through unchanged and maps any other value to Registered. ConvertFunctionLimitForMonochrom
 * reduces a function-limit string to All or Off and can promote BlackOnly to All.
 */
using EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.AllToMonochrom.Common
{
    public class CCommon
    {
        public static EEditFlag GetEditFlag(EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case EEditFlag.Registered:
                    return EEditFlag.Registered;
                case EEditFlag.Appended:
                    return EEditFlag.Appended;
                case EEditFlag.Modified:
                    return EEditFlag.Modified;
                case EEditFlag.Deleted:
                    return EEditFlag.Deleted;
                default:
                    return EEditFlag.Registered;
            }
        }

        /// <summary>
        /// Worked cases: null gives an empty string, not Off. "BlackOnly" with bBlackToAll true
        /// gives "All"; with false it breaks out of the switch and returns "Off". Any unknown text
        /// falls to the default and gives "Off".
        /// </summary>
        public static string ConvertFunctionLimitForMonochrom(string source, bool bBlackToAll)
        {
            if (source == null) { return ""; }

            switch (source)
            {
                case "All":
                    return source;
                case "BlackOnly":
                    if (bBlackToAll)
                    {
                        return "All";
                    }
                    break;
                case "Off":
                    return source;
                default:
                    return "Off";
            }
            return "Off";
        }

    }
}
