/*
 * Keeps the account track type as one text field for XML serialization, with Copy and Equals for
 * that field.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// アカウントトラック方式.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CTrackMode
    {
        public string TrackType = "";

        public CTrackMode Copy()
        {
            CTrackMode objNew = new CTrackMode();
            objNew.TrackType = TrackType;
            return objNew;
        }

        /// <summary>
        /// Exact, case-sensitive match of TrackType. objInfo must be non-null.
        /// </summary>
        public bool Equals(CTrackMode objInfo)
        {
            if (!string.Equals(TrackType, objInfo.TrackType)) return false;
            return true;
        }
    }
}
