/*
 * Keeps the authentication mode settings as text, together with one nested CServerSetting, for XML
 * serialization. Copy builds a new instance and copies the nested server setting through its own
 * Copy. Equals and CompareWithout_AssignedAuthUser both go through the private Compare, which
 * checks every text field and then the server setting, and they differ only in whether
 * AssignedAuthUser takes part. IsPublicUser reads and writes the PublicUser text as a Boolean and
 * is itself left out of the XML.
 */
using System;
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 認証方式. The text settings of V69's class with its server setting; the reconnect and server-down settings it also holds are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CAuthMode
    {
        /// <summary>
        /// Each setting is plain text with a default, and nothing here checks its value. Because
        /// XmlSerializer creates the object before filling it, an element missing from the XML
        /// keeps the default shown.
        /// </summary>
        public string AuthType = "";
        public string MiddleServerUse = "Off";
        public string AuthCardIDAddition = "Off";
        public string CountRemoteManagement = "Off";
        public string ListOn = "False";
        public string AssignedAuthUser = "0";
        public string ExtServerAllocation = "300";
        public string PublicUser = "False";
        public string PublicUserDefaultLogin = "Disable";
        public string AuthCasheFunction = "Disable";
        public string CounterManagement = "Off";
        public string CounterLimit = "Off";
        public string BoxAdmin = "False";
        public string AuthenticationCash = "Off";
        public string OverWriteUserInfo = "Off";
        public string DefaultAuthType = "Device";
        public string EnableHomeAddress = "Off";
        public string EnableURLDestination = "Off";
        public string SendAddressLimit = "";
        public string CashExpirationDateSetting = "False";
        public string CashExpirationDate = "1";
        public string ServerDownLimitSetting = "Off";
        public string ClickInfoOverwrite = "Off";
        public string NoBalanceJobExecution = "";
        /// <summary>
        /// Copy and Compare both call into this object, so it is expected to be non-null. The
        /// initializer gives every new instance its own empty server setting.
        /// </summary>
        public CServerSetting ServerSetting = new CServerSetting();

        /// <summary>
        /// Strings are immutable, so assigning them is enough for an independent copy.
        /// ServerSetting is the only reference member, and it gets a new instance through
        /// CServerSetting.Copy. A field added to the class must also be added here, or copies fall
        /// back to its default.
        /// </summary>
        public CAuthMode Copy()
        {
            CAuthMode objNew = new CAuthMode();
            objNew.AuthType = AuthType;
            objNew.MiddleServerUse = MiddleServerUse;
            objNew.AuthCardIDAddition = AuthCardIDAddition;
            objNew.CountRemoteManagement = CountRemoteManagement;
            objNew.ListOn = ListOn;
            objNew.AssignedAuthUser = AssignedAuthUser;
            objNew.ExtServerAllocation = ExtServerAllocation;
            objNew.PublicUser = PublicUser;
            objNew.PublicUserDefaultLogin = PublicUserDefaultLogin;
            objNew.AuthCasheFunction = AuthCasheFunction;
            objNew.CounterManagement = CounterManagement;
            objNew.CounterLimit = CounterLimit;
            objNew.BoxAdmin = BoxAdmin;
            objNew.AuthenticationCash = AuthenticationCash;
            objNew.OverWriteUserInfo = OverWriteUserInfo;
            objNew.DefaultAuthType = DefaultAuthType;
            objNew.EnableHomeAddress = EnableHomeAddress;
            objNew.EnableURLDestination = EnableURLDestination;
            objNew.SendAddressLimit = SendAddressLimit;
            objNew.CashExpirationDateSetting = CashExpirationDateSetting;
            objNew.CashExpirationDate = CashExpirationDate;
            objNew.ServerDownLimitSetting = ServerDownLimitSetting;
            objNew.ClickInfoOverwrite = ClickInfoOverwrite;
            objNew.NoBalanceJobExecution = NoBalanceJobExecution;
            // Copying the nested object keeps later edits to the copy's server setting from
            // reaching the source.
            objNew.ServerSetting = ServerSetting.Copy();
            return objNew;
        }

        public bool Equals(CAuthMode objInfo)
        {
            return Compare(objInfo, true);
        }

        /// <summary>
        /// Returns false at the first field that differs, using ordinal, case-sensitive text
        /// comparison. The defaults mix "Off", "False" and "Disable", so a field holding "off"
        /// instead of "Off" counts as changed. The nested ServerSetting is checked last, only once
        /// all text fields match.
        /// </summary>
        private bool Compare(CAuthMode objInfo, bool withAssignedAuthUser)
        {
            if (!string.Equals(AuthType, objInfo.AuthType)) return false;
            if (!string.Equals(MiddleServerUse, objInfo.MiddleServerUse)) return false;
            if (!string.Equals(AuthCardIDAddition, objInfo.AuthCardIDAddition)) return false;
            if (!string.Equals(CountRemoteManagement, objInfo.CountRemoteManagement)) return false;
            if (!string.Equals(ListOn, objInfo.ListOn)) return false;
            // When withAssignedAuthUser is false, this is the only check that is skipped. For
            // example, objects that differ only by AssignedAuthUser "0" against "5" still compare
            // as equal.
            if (withAssignedAuthUser && !string.Equals(AssignedAuthUser, objInfo.AssignedAuthUser)) return false;
            if (!string.Equals(ExtServerAllocation, objInfo.ExtServerAllocation)) return false;
            if (!string.Equals(PublicUser, objInfo.PublicUser)) return false;
            if (!string.Equals(PublicUserDefaultLogin, objInfo.PublicUserDefaultLogin)) return false;
            if (!string.Equals(AuthCasheFunction, objInfo.AuthCasheFunction)) return false;
            if (!string.Equals(CounterManagement, objInfo.CounterManagement)) return false;
            if (!string.Equals(CounterLimit, objInfo.CounterLimit)) return false;
            if (!string.Equals(BoxAdmin, objInfo.BoxAdmin)) return false;
            if (!string.Equals(AuthenticationCash, objInfo.AuthenticationCash)) return false;
            if (!string.Equals(OverWriteUserInfo, objInfo.OverWriteUserInfo)) return false;
            if (!string.Equals(DefaultAuthType, objInfo.DefaultAuthType)) return false;
            if (!string.Equals(EnableHomeAddress, objInfo.EnableHomeAddress)) return false;
            if (!string.Equals(EnableURLDestination, objInfo.EnableURLDestination)) return false;
            if (!string.Equals(SendAddressLimit, objInfo.SendAddressLimit)) return false;
            if (!string.Equals(CashExpirationDateSetting, objInfo.CashExpirationDateSetting)) return false;
            if (!string.Equals(CashExpirationDate, objInfo.CashExpirationDate)) return false;
            if (!string.Equals(ServerDownLimitSetting, objInfo.ServerDownLimitSetting)) return false;
            if (!string.Equals(ClickInfoOverwrite, objInfo.ClickInfoOverwrite)) return false;
            if (!string.Equals(NoBalanceJobExecution, objInfo.NoBalanceJobExecution)) return false;
            // Delegates to CServerSetting.Equals, which in turn compares its own nested function
            // limit, reconnect and ticket settings.
            if (!ServerSetting.Equals(objInfo.ServerSetting)) return false;
            return true;
        }

        /// <summary>
        /// Public使用設定. PublicUser read as a Boolean ("True"/"False", any case); other text throws.
        /// </summary>
        [XmlIgnore]
        public bool IsPublicUser
        {
            // Convert.ToBoolean returns false for a null string and ignores surrounding white
            // space. With the default "False", this property reads false.
            get { return Convert.ToBoolean(PublicUser); }
            // bool.ToString writes exactly "True" or "False", so a value set here reads back the
            // same and compares equal to the default text "False".
            set { PublicUser = value.ToString(); }
        }

        /// <summary>
        /// Same comparison as Equals, except that the number of assignable users is left out.
        /// </summary>
        public bool CompareWithout_AssignedAuthUser(CAuthMode objInfo)
        {
            // Gives the same result as Equals, except for a difference in AssignedAuthUser.
            return Compare(objInfo, false);
        }
    }
}
