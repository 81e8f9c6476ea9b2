using System;
using DataObjectV322SMConnect = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using DataObjectV727SMConnect = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common
{
    /// <summary>共通</summary>
    public class CCommon
    {
        /// <summary>
        /// Maps V322 edit flags to the V727 flags of the same name. Any value not listed below
        /// falls back to UPD instead of throwing.
        /// </summary>
        public static DataObjectV727SMConnect.EEditFlag GetEditFlag(DataObjectV322SMConnect.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case DataObjectV322SMConnect.EEditFlag.NEW: return DataObjectV727SMConnect.EEditFlag.NEW;
                case DataObjectV322SMConnect.EEditFlag.NON: return DataObjectV727SMConnect.EEditFlag.NON;
                case DataObjectV322SMConnect.EEditFlag.DEL: return DataObjectV727SMConnect.EEditFlag.DEL;
                case DataObjectV322SMConnect.EEditFlag.UPD: return DataObjectV727SMConnect.EEditFlag.UPD;
                case DataObjectV322SMConnect.EEditFlag.DAT: return DataObjectV727SMConnect.EEditFlag.DAT;
                case DataObjectV322SMConnect.EEditFlag.FDE: return DataObjectV727SMConnect.EEditFlag.FDE;
                case DataObjectV322SMConnect.EEditFlag.FUD: return DataObjectV727SMConnect.EEditFlag.FUD;
                default: return DataObjectV727SMConnect.EEditFlag.UPD;
            }
        }

        public static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false. A null string also gives false, because
            // Convert.ToBoolean returns false for null. Any other text must parse as "True" or
            // "False", or a FormatException is thrown.
            if (strParam == "")
            {
                return false;
            }
            return Convert.ToBoolean(strParam);
        }

    }
}
