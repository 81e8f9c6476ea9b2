using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV4_V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV3_V31 = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.Common
{
    public class CCommon
    {

        /// <summary>
        /// Maps each V31 edit flag to the V727 flag of the same name.
        /// </summary>
        public static DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsDefault:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsDefault;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsDBFail:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsDBFail;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsChange:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsChange;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsChangeByUsr:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsChangeByUsr;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsDBFailParamDel:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsDBFailParamDel;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsChangeParamDel:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsChangeParamDel;

                case DataObjectV3_V31.Device.Common.CEnumDefine.EEditFlag.IsFailParamDelErr:
                    return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsFailParamDelErr;
            }

            // Any value not listed falls back to IsChangeByUsr.
            return DataObjectV4_V727.Device.Common.CEnumDefine.EEditFlag.IsChangeByUsr;
        }

        //--------------------------------------
        //Boolean 変換
        public static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false; any other text goes to Convert.ToBoolean, so null also
            // gives false, and text other than "True" or "False" throws FormatException.
            if (strParam == "") { return false; }           
            return Convert.ToBoolean(strParam);
        }

    }
}
