/*
 * Keeps four switches of the combined user authentication and secure print setting as text, which
 * XmlSerializer reads and writes as elements in the namespace set on the type. Copy makes a
 * separate instance with the same text, and Equals checks all four fields.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// ユーザ認証/セキュアプリント併用設定.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CAuthAndPrintSetting
    {
        public string AuthAndPrintEnable = "";
        public string PublicUserJob = "";
        public string AuthAndPrintAction = "";
        public string AuthDefaultAction = "";

        public CAuthAndPrintSetting Copy()
        {
            CAuthAndPrintSetting objNew = new CAuthAndPrintSetting();
            objNew.AuthAndPrintEnable = AuthAndPrintEnable;
            objNew.PublicUserJob = PublicUserJob;
            objNew.AuthAndPrintAction = AuthAndPrintAction;
            objNew.AuthDefaultAction = AuthDefaultAction;
            return objNew;
        }

        /// <summary>
        /// Uses the static string.Equals, which is ordinal and case-sensitive, so "On" and "on"
        /// differ. It stops at the first field that differs, and objInfo must not be null because
        /// its fields are read directly.
        /// </summary>
        public bool Equals(CAuthAndPrintSetting objInfo)
        {
            if (!string.Equals(AuthAndPrintEnable, objInfo.AuthAndPrintEnable)) return false;
            if (!string.Equals(PublicUserJob, objInfo.PublicUserJob)) return false;
            if (!string.Equals(AuthAndPrintAction, objInfo.AuthAndPrintAction)) return false;
            if (!string.Equals(AuthDefaultAction, objInfo.AuthDefaultAction)) return false;
            return true;
        }
    }
}
