/*
 * Maps shared values between the V322 and V727 formats. GetEditFlag translates edit flags, and
 * ChengeBoolean turns string flags into booleans.
 */
using System;
using DataObjectV322SMConnect = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using DataObjectV727SMConnect = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common
{
    /// <summary>共通</summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each named V322 flag to the V727 flag of the same name.
        /// </summary>
        public static DataObjectV727SMConnect.EEditFlag GetEditFlag(DataObjectV322SMConnect.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV322SMConnect.EEditFlag.Appended: return DataObjectV727SMConnect.EEditFlag.Appended;
                case DataObjectV322SMConnect.EEditFlag.Registered: return DataObjectV727SMConnect.EEditFlag.Registered;
                case DataObjectV322SMConnect.EEditFlag.Deleted: return DataObjectV727SMConnect.EEditFlag.Deleted;
                case DataObjectV322SMConnect.EEditFlag.Modified: return DataObjectV727SMConnect.EEditFlag.Modified;
                // Any V322 value outside the four named flags becomes Modified.
                default: return DataObjectV727SMConnect.EEditFlag.Modified;
            }
        }

        /// <summary>
        /// Handles the empty string before Convert.ToBoolean, which would throw FormatException on
        /// it.
        /// </summary>
        public static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            // Convert.ToBoolean returns false for null, ignores letter case and surrounding
            // whitespace, and throws FormatException for other text.
            return Convert.ToBoolean(strParam);
        }

    }
}
