/*
 * Keeps the default server group and its enable switch as text for XML serialization. Copy
 * duplicates both fields, and Equals compares them.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// サーバーグループ割当て設定. The text settings of V69's class; its group and server lists are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CServerGroupSetting
    {
        public string DefaultServerGroup = "";
        public string Enable = "";

        public CServerGroupSetting Copy()
        {
            CServerGroupSetting objNew = new CServerGroupSetting();
            objNew.DefaultServerGroup = DefaultServerGroup;
            objNew.Enable = Enable;
            return objNew;
        }

        /// <summary>
        /// Both fields must match exactly, with case counting. objInfo must be non-null.
        /// </summary>
        public bool Equals(CServerGroupSetting objInfo)
        {
            if (!string.Equals(DefaultServerGroup, objInfo.DefaultServerGroup)) return false;
            if (!string.Equals(Enable, objInfo.Enable)) return false;
            return true;
        }
    }
}
