/*
 * Keeps six common authentication settings as text for XML serialization, covering limit action,
 * printing and pull scan without authentication, and the logout and login-limit options. Copy
 * returns an instance with the same text, and Equals checks all six fields in order.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 共通設定. The text settings of V69's class; its address range list is left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CCommonMode
    {
        public string LimitAction = "";
        public string NoAuthPrintOn = "";
        public string NoAuthPullScanOn = "";
        public string LogOutSetting = "";
        public string LogoutDisplaySetting = "";
        public string SelectLimitFunctionLogin = "";

        public CCommonMode Copy()
        {
            CCommonMode objNew = new CCommonMode();
            objNew.LimitAction = LimitAction;
            objNew.NoAuthPrintOn = NoAuthPrintOn;
            objNew.NoAuthPullScanOn = NoAuthPullScanOn;
            objNew.LogOutSetting = LogOutSetting;
            objNew.LogoutDisplaySetting = LogoutDisplaySetting;
            objNew.SelectLimitFunctionLogin = SelectLimitFunctionLogin;
            return objNew;
        }

        /// <summary>
        /// Stops at the first field that differs, using ordinal, case-sensitive text comparison.
        /// objInfo must be non-null. A field added to the class that is left out here would be
        /// ignored when instances are compared.
        /// </summary>
        public bool Equals(CCommonMode objInfo)
        {
            if (!string.Equals(LimitAction, objInfo.LimitAction)) return false;
            if (!string.Equals(NoAuthPrintOn, objInfo.NoAuthPrintOn)) return false;
            if (!string.Equals(NoAuthPullScanOn, objInfo.NoAuthPullScanOn)) return false;
            if (!string.Equals(LogOutSetting, objInfo.LogOutSetting)) return false;
            if (!string.Equals(LogoutDisplaySetting, objInfo.LogoutDisplaySetting)) return false;
            if (!string.Equals(SelectLimitFunctionLogin, objInfo.SelectLimitFunctionLogin)) return false;
            return true;
        }
    }
}
