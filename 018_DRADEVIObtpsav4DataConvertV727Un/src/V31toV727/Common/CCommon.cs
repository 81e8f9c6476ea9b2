/*
 * Holds helpers shared by the V31-to-V727 converters. GetEditFlag maps a record's edit state
 * between the two enum versions. ChengeBoolean turns a setting string into a bool.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV3_V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.Common
{
    public class CCommon
    {

        /// <summary>
        /// Registered, Modified and Deleted each map to the member of the same name.
        /// </summary>
        public static DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Registered;


                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Modified;


                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Deleted;


            }

            // Any value not listed falls back to Modified.
            return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.Modified;
        }

        //--------------------------------------
        //Boolean 変換
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false instead of reaching Convert.ToBoolean, which would throw
            // FormatException for it. A null string reaches Convert.ToBoolean, which returns
            // false. Any other text must be "True" or "False", case-insensitive and with
            // surrounding whitespace allowed, or Convert.ToBoolean throws FormatException.
            if (strParam == "") { return false; }           
            return Convert.ToBoolean(strParam);
        }

    }
}
