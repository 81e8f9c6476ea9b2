/*
 * Keeps the authentication server settings, covering server type, the domain, tree and context
 * texts, password use and search attribute, along with three nested objects. Copy and Equals treat
 * the text fields directly and pass each nested object to its own Copy or Equals. CAuthMode holds
 * one instance and relies on these methods when it is copied or compared.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 認証サーバー設定. The text settings of V69's class with its function limit, reconnect and ticket settings; its domain and server lists are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CServerSetting
    {
        public string ServerType = "";
        public string ActiveDirectoryDomain = "";
        public string NtlmDomain = "";
        public string NdsTree = "";
        public string NdsContext = "";
        public string AuthenticationWithPassword = "";
        public string DefaultActiveDirectoryDomain = "";
        public string SearchAttributeAuthPermission = "";
        /// <summary>
        /// The three nested objects start as new instances, and Copy and Equals call into each of
        /// them. They are expected to be non-null.
        /// </summary>
        public CFunctionLimit FunctionLimit = new CFunctionLimit();
        public CServerReconnectSetting ServerReconnectSetting = new CServerReconnectSetting();
        public CActiveDirectoryTicket ActiveDirectoryTicket = new CActiveDirectoryTicket();

        /// <summary>
        /// The nested objects are copied through their own Copy methods instead of being shared, so
        /// edits made to a copy's function limits or reconnect setting stay in that copy.
        /// </summary>
        public CServerSetting Copy()
        {
            CServerSetting objNew = new CServerSetting();
            objNew.ServerType = ServerType;
            objNew.ActiveDirectoryDomain = ActiveDirectoryDomain;
            objNew.NtlmDomain = NtlmDomain;
            objNew.NdsTree = NdsTree;
            objNew.NdsContext = NdsContext;
            objNew.AuthenticationWithPassword = AuthenticationWithPassword;
            objNew.DefaultActiveDirectoryDomain = DefaultActiveDirectoryDomain;
            objNew.SearchAttributeAuthPermission = SearchAttributeAuthPermission;
            objNew.FunctionLimit = FunctionLimit.Copy();
            objNew.ServerReconnectSetting = ServerReconnectSetting.Copy();
            objNew.ActiveDirectoryTicket = ActiveDirectoryTicket.Copy();
            return objNew;
        }

        /// <summary>
        /// The text fields are checked first, then the nested function limit, reconnect and ticket
        /// settings. Any difference returns false at once, and objInfo must not be null.
        /// </summary>
        public bool Equals(CServerSetting objInfo)
        {
            if (!string.Equals(ServerType, objInfo.ServerType)) return false;
            if (!string.Equals(ActiveDirectoryDomain, objInfo.ActiveDirectoryDomain)) return false;
            if (!string.Equals(NtlmDomain, objInfo.NtlmDomain)) return false;
            if (!string.Equals(NdsTree, objInfo.NdsTree)) return false;
            if (!string.Equals(NdsContext, objInfo.NdsContext)) return false;
            if (!string.Equals(AuthenticationWithPassword, objInfo.AuthenticationWithPassword)) return false;
            if (!string.Equals(DefaultActiveDirectoryDomain, objInfo.DefaultActiveDirectoryDomain)) return false;
            if (!string.Equals(SearchAttributeAuthPermission, objInfo.SearchAttributeAuthPermission)) return false;
            if (!FunctionLimit.Equals(objInfo.FunctionLimit)) return false;
            if (!ServerReconnectSetting.Equals(objInfo.ServerReconnectSetting)) return false;
            if (!ActiveDirectoryTicket.Equals(objInfo.ActiveDirectoryTicket)) return false;
            return true;
        }
    }
}
