/*
 * Holds an Active Directory ticket's reusable time as a string, serialized to XML under the given
 * namespace; Copy builds a separate instance and Equals compares that one value.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// Active Directory チケット設定.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CActiveDirectoryTicket
    {
        public string ReusableTimeV2 = "";

        public CActiveDirectoryTicket Copy()
        {
            CActiveDirectoryTicket objNew = new CActiveDirectoryTicket();
            objNew.ReusableTimeV2 = ReusableTimeV2;
            return objNew;
        }

        public bool Equals(CActiveDirectoryTicket objInfo)
        {
            // The static string.Equals compares ordinally and case-sensitively, and treats two
            // nulls as equal.
            if (!string.Equals(ReusableTimeV2, objInfo.ReusableTimeV2)) return false;
            return true;
        }
    }
}
