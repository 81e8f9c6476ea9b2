/*
 * Helpers shared by the V31-to-V79 converters: one maps the edit flag enum between the two data
 * object versions, the other turns a text flag into a boolean. Both are static and keep no state.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceInfo;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Common
{
    /// <summary>
    /// Convert Common
    /// </summary>
    public class CCommon
    {
        #region EditFlag
        /// <summary>
        /// EditFlag Convert
        /// </summary>
        /// <param name="objEditFlag">EditFlag</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Only Modified and Registered have their own case; any other V31 value falls through
            // to Modified.
            switch (objEditFlag)
            {
                case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;  //0 本体追加
                case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;  //4  編集しない
                // Any V31 flag without its own case is converted as Modified.
                default:
                    return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
            }
        }
        #endregion

        #region ChengeBoolean
        /// <summary>
        /// String -> bool
        /// "" = false
        /// "true" = true
        /// </summary>
        /// <param name="strParam">変換元文字列</param>
        public static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string short-circuits to false; null goes on to
            // Convert.ToBoolean, which returns false for null.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
                // spaces; other text such as "1" throws FormatException.
                var retParam = Convert.ToBoolean(strParam);
                return retParam;
            }
        }
        #endregion
    }
}
