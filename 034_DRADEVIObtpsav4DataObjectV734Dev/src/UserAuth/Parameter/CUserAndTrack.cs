/*
 * Keeps the colour management setting for combined user authentication and account track as text,
 * with Copy and Equals.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// ユーザ認証/アカウントトラック 併用設定.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CUserAndTrack
    {
        public string ColorManage = "";

        public CUserAndTrack Copy()
        {
            CUserAndTrack objNew = new CUserAndTrack();
            objNew.ColorManage = ColorManage;
            return objNew;
        }

        /// <summary>
        /// Compares ColorManage ordinally and case-sensitively. objInfo must not be null.
        /// </summary>
        public bool Equals(CUserAndTrack objInfo)
        {
            if (!string.Equals(ColorManage, objInfo.ColorManage)) return false;
            return true;
        }
    }
}
