/*
 * Keeps the server reconnect switch and its interval as text for XML serialization. Copy and
 * Equals each handle both fields.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// サーバー再接続設定.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CServerReconnectSetting
    {
        public string ServerReconnect = "";
        /// <summary>
        /// The interval is not parsed or range-checked here, so "5" and "05" compare as different.
        /// </summary>
        public string IntervalTime = "";

        public CServerReconnectSetting Copy()
        {
            CServerReconnectSetting objNew = new CServerReconnectSetting();
            objNew.ServerReconnect = ServerReconnect;
            objNew.IntervalTime = IntervalTime;
            return objNew;
        }

        public bool Equals(CServerReconnectSetting objInfo)
        {
            if (!string.Equals(ServerReconnect, objInfo.ServerReconnect)) return false;
            if (!string.Equals(IntervalTime, objInfo.IntervalTime)) return false;
            return true;
        }
    }
}
