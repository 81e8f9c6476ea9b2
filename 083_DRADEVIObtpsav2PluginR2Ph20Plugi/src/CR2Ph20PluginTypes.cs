using System.Windows.Forms;

namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin
{
    /// <summary>
    /// Pluginの使用する列挙体定義クラス
    /// </summary>
    public class CR2Ph20PluginTypes
    {
        #region 列挙体

        /// <summary>
        /// TreeNodeの種類
        /// </summary>
        /// <remarks>
        /// 【設計書】R2-Ph2.0_toC352_共通設計 4.1.4.1.1.1
        /// </remarks>
        public enum FunctionTreeNodeType
        {
            /// <summary>
            /// Propertyパネルの空タイプ
            /// </summary>
            PanelTypeNone,

            /// <summary>
            /// Device Info
            /// </summary>
            DeviceInfoRootType,
            /// <summary>
            /// Device Info - System
            /// </summary>
            DeviceSystemType,
            /// <summary>
            /// Device Info - Counter
            /// </summary>
            DeviceCounterType,

            /// <summary>
            /// Authentication
            /// </summary>
            AuthRootType,
            /// <summary>
            /// Authentication - Account
            /// </summary>
            AuthAccountType,
            /// <summary>
            /// Authentication - User
            /// </summary>
            AuthUserType,

            /// <summary>
            /// Address
            /// </summary>
            AddressRootType,
            /// <summary>
            /// Address - Speed Dial
            /// </summary>
            AddressSpeedDialType,
            /// <summary>
            /// Address - Group
            /// </summary>
            AddressGroupType,
            /// <summary>
            /// Address - Program
            /// </summary>
            AddressProgramType,

            /// <summary>
            /// Address - Title
            /// </summary>
            AddressTitleType,
            /// <summary>
            /// Address - Text
            /// </summary>
            AddressTextType,
            /// <summary>
            /// Address - Prefix Suffix
            /// </summary>
            AddressPrefixSuffixType,

            /// <summary>
            /// Box
            /// </summary>
            BoxRootType,

            /// <summary>
            /// Admin
            /// </summary>
            AdminRootType,
            /// <summary>
            /// Admin - OnLine Support
            /// </summary>
            AdminOnLineSupportType,
            /// <summary>
            /// Admin - Scan
            /// </summary>
            AdminScanType,
            /// <summary>
            /// Admin - Fax
            /// </summary>
            AdminFaxRootType,
            /// <summary>
            /// Admin - Fax Multi
            /// </summary>
            AdminFaxMultiLineType,
            /// <summary>
            /// Admin - Security
            /// </summary>
            AdminSecurityRootType,
            /// <summary>
            /// Admin - Power Manage
            /// </summary>
            AdminPowerManageRootType,
            /// <summary>
            /// Admin - Sleep Setting
            /// </summary>
            AdminSleepSettingType,
            /// <summary>
            /// Admin - Weekly Setting
            /// </summary>
            AdminWeeklySettingType,
            /// <summary>
            /// Admin - Operatiing Day Setting
            /// </summary>
            AdminOperatingDaySettingType,
            /// <summary>
            /// Admin - Network
            /// </summary>
            AdminNetworkRootType,
            /// <summary>
            /// Admin - DNS
            /// </summary>
            AdminDnsType,
            /// <summary>
            /// Admin - RAW
            /// </summary>
            AdminRawType,
            /// <summary>
            /// Admin - IpFilter
            /// </summary>
            AdminIpFilterRootType,
            /// <summary>
            /// Admin - IpFilter Admission
            /// </summary>
            AdminIpFilterAdmissionType,
            /// <summary>
            /// Admin - IpFilter Rejection
            /// </summary>
            AdminIpFilterRejectionType,
            /// <summary>
            /// Admin - NetWare
            /// </summary>
            AdminNetWareType,
            /// <summary>
            /// Admin - IPP
            /// </summary>
            AdminIppType,
            /// <summary>
            /// Admin - Ftp
            /// </summary>
            AdminFtpType,
            /// <summary>
            /// Admin - SNMP
            /// </summary>
            AdminSnmpType,
            /// <summary>
            /// Admin - SMB
            /// </summary>
            AdminSmbType,
            /// <summary>
            /// Admin - Apple Talk
            /// </summary>
            AdminAppleTalkType,
            /// <summary>
            /// Admin - Bonjour
            /// </summary>
            AdminBonjourType,
            /// <summary>
            /// Admin - Ldap client
            /// </summary>
            AdminLdapType,
            /// <summary>
            /// Admin - Ldap client 1
            /// </summary>
            AdminLdapServer1Type,
            /// <summary>
            /// Admin - Ldap client 2
            /// </summary>
            AdminLdapServer2Type,
            /// <summary>
            /// Admin - Ldap client 3
            /// </summary>
            AdminLdapServer3Type,
            /// <summary>
            /// Admin - Ldap client 4
            /// </summary>
            AdminLdapServer4Type,
            /// <summary>
            /// Admin - Ldap client 5
            /// </summary>
            AdminLdapServer5Type,
            /// <summary>
            /// Admin - E-Mail smtp
            /// </summary>
            AdminEMailSmtpType,
            /// <summary>
            /// Admin - E-Mail pop 
            /// </summary>
            AdminEMailPopType,
            /// <summary>
            /// Admin - Tcp Socket
            /// </summary>
            AdminTcpSocketType,
            /// <summary>
            /// Admin - Time Compensation
            /// </summary>
            AdminTimeCompensationType,

            /// <summary>
            /// Admin - All
            /// </summary>
            AdminAll,
        }
        #endregion
    }
}
