/*
 * Holds a device's user-authentication and account-track settings as an XML-serializable object,
 * and derives from them the mode enums that the rest of the program switches on. The raw state is
 * a set of sub-setting objects plus strings such as AuthMode.AuthType, TrackMode.TrackType and
 * AuthMode.MiddleServerUse. AuthenticateMode, SimpleAuthenticateMode and
 * SimpleAuthenticateMode_MideVan each map those strings to one enum value, and the Is*Mode and
 * SimpleTrackMode properties are built on top of those maps. Copy builds a new instance whose
 * sub-settings come from each one's own Copy. Equals and CompareWithout_AssignedAuthUser compare
 * the settings area by area and ignore every edit flag. Six edit flags record per-area state, and
 * each is read by one IsXxxError/IsXxxEdited pair.
 */
using System;
using System.Xml.Serialization;
using DRADEVIO.bt.psa.v4.DataObjectV734.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth
{
    /// <summary>
    /// ユーザ認証情報クラス
    /// </summary>
    [XmlType(TypeName = "AuthSetting")]
    public class CAuthSetting
    {   
        // 動作モード。ListデバイスはListにExportしないので別で参照する
        public CEnumDefine.EEditFlag EditFlag;
        
        /// <summary>
        /// 共通設定
        /// </summary>
        public CCommonMode CommonMode;

        /// <summary>
        /// 認証方式
        /// </summary>
        public CAuthMode AuthMode;

        /// <summary>
        /// アカウントトラック方式
        /// </summary>
        public CTrackMode TrackMode;

        /// <summary>
        /// 公開ユーザ
        /// </summary>
        public CAuthUserSetting PublicUserSetting;

        /// <summary>
        /// ユーザ認証/アカウントトラック 併用設定（CM系）
        /// </summary>
        public CUserAndTrack UserAndTrack;

        /// <summary>
        /// ユーザ認証/セキュアプリント併用設定
        /// </summary>
        public CAuthAndPrintSetting AuthAndPrintSetting;

        /// <summary>
        /// BOX操作制限
        /// </summary>
        public string BoxOperation;

        /// <summary>
        /// These are named values for BoxOperation, and the constructor starts BoxOperation at
        /// BoxOperation_Public. Equals compares the string with the ordinal, case-sensitive
        /// string.Equals, so a value that differs only in letter case counts as a difference.
        /// </summary>
        public const string BoxOperation_Public = "Public";
        public const string BoxOperation_Delete = "Delete";

        /// <summary>
        /// プリントイージー認証設定
        /// </summary>
        public CPrintEasyAuthentication PrintEasyAuthentication;

        /// <summary>
        /// ユーザ情報の個人設定取扱い
        /// </summary>
        public CAuthDataSearch AuthDataSearch;

        /// <summary>
        /// 履歴からの認証情報入力設定
        /// </summary>
        public CStrengthenAuthSetting StrengthenAuthSetting;

        /// <summary>
        /// Holds the edit state of the server part of the settings and is read by IsServerError and
        /// IsServerEdited. Because it is a public field, XmlSerializer writes and reads it, unlike
        /// the four flags below.
        /// </summary>
        public CEnumDefine.EEditFlag ServerEditFlag;

        /// <summary>
        /// These are the backing fields for the four flag properties further down. The fields are
        /// private and the properties carry XmlIgnore, so XmlSerializer neither writes nor reads
        /// these flags. An instance created by deserialization keeps the Registered value that the
        /// constructor assigns.
        /// </summary>
        private CEnumDefine.EEditFlag myServerDetailEditFlag;

        private CEnumDefine.EEditFlag myServerDownEditFlag;

        private CEnumDefine.EEditFlag myExtensionServerEditFlag;

        private CEnumDefine.EEditFlag myJobExecutionEditFlag;

        /// <summary>
        /// Holds the server-group assignment. Copy copies it through its own Copy, and both Equals
        /// and CompareWithout_AssignedAuthUser compare it.
        /// </summary>
        public CServerGroupSetting ServerGroupSetting;

        /// <summary>
        /// Starts every edit flag at Registered, so each IsXxxError and IsXxxEdited method returns
        /// false on a fresh instance. It sets BoxOperation to BoxOperation_Public and creates each
        /// sub-setting, so none of the sub-setting references is null on a new object.
        /// </summary>
        public CAuthSetting()
        {
            EditFlag = CEnumDefine.EEditFlag.Registered;

            CommonMode = new CCommonMode();

            AuthMode = new CAuthMode();

            TrackMode = new CTrackMode();

            PublicUserSetting = new CAuthUserSetting();

            UserAndTrack = new CUserAndTrack();

            AuthAndPrintSetting = new CAuthAndPrintSetting();

            BoxOperation = BoxOperation_Public;

            PrintEasyAuthentication = new CPrintEasyAuthentication();

            AuthDataSearch = new CAuthDataSearch();

            StrengthenAuthSetting = new CStrengthenAuthSetting();

            ServerEditFlag = CEnumDefine.EEditFlag.Registered;

            // These four flags are set through their properties rather than the backing fields.
            // The properties only store the value, so the result is the same.
            ServerDetailEditFlag = CEnumDefine.EEditFlag.Registered;

            ServerDownEditFlag = CEnumDefine.EEditFlag.Registered;

            ExtensionServerEditFlag = CEnumDefine.EEditFlag.Registered;

            JobExecutionEditFlag = CEnumDefine.EEditFlag.Registered;

            ServerGroupSetting = new CServerGroupSetting();
        }

        /// <summary>
        /// Builds the clone through the constructor and then replaces every member. Sub-settings
        /// come from each one's own Copy, so the objects the constructor created are discarded. The
        /// string and enum members are assigned directly. Throws NullReferenceException if any
        /// sub-setting of this instance is null.
        /// </summary>
        public CAuthSetting Copy()
        {
            CAuthSetting objAuthSettingClone = new CAuthSetting();
            objAuthSettingClone.EditFlag = EditFlag;
            objAuthSettingClone.CommonMode = CommonMode.Copy();
            objAuthSettingClone.AuthMode = AuthMode.Copy();
            objAuthSettingClone.TrackMode = TrackMode.Copy();
            objAuthSettingClone.PublicUserSetting = PublicUserSetting.Copy();
            objAuthSettingClone.UserAndTrack = UserAndTrack.Copy();
            objAuthSettingClone.AuthAndPrintSetting = AuthAndPrintSetting.Copy();
            objAuthSettingClone.BoxOperation = BoxOperation;
            objAuthSettingClone.PrintEasyAuthentication = PrintEasyAuthentication.Copy();
            objAuthSettingClone.AuthDataSearch = AuthDataSearch.Copy();
            objAuthSettingClone.StrengthenAuthSetting = StrengthenAuthSetting.Copy();
            objAuthSettingClone.ServerEditFlag = ServerEditFlag;
            // The four flags with private backing fields are copied too, so a clone keeps their
            // in-memory values even though XML serialization does not carry them.
            objAuthSettingClone.ServerDetailEditFlag = ServerDetailEditFlag;
            objAuthSettingClone.ServerDownEditFlag = ServerDownEditFlag;
            objAuthSettingClone.ExtensionServerEditFlag = ExtensionServerEditFlag;
            objAuthSettingClone.JobExecutionEditFlag = JobExecutionEditFlag;
            objAuthSettingClone.ServerGroupSetting = ServerGroupSetting.Copy();
            return objAuthSettingClone;
        }

        /// <summary>
        /// This is an overload taking CAuthSetting, not an override of object.Equals, and the class
        /// does not implement IEquatable, so default equality comparers in collections do not call
        /// it. It checks each area in turn and returns false at the first difference. No edit flag
        /// is compared, so two instances that differ only in EditFlag or the server flags are
        /// equal. objInfo must not be null, because its first member access would throw
        /// NullReferenceException.
        /// </summary>
        public bool Equals(CAuthSetting objInfo)
        {
            // 共通設定
            if (!this.CommonMode.Equals(objInfo.CommonMode))
            {
                return false;
            }

            // 認証方式
            if (!this.AuthMode.Equals(objInfo.AuthMode))
            {
                return false;
            }

            // アカウントトラック方式
            if (!this.TrackMode.Equals(objInfo.TrackMode))
            {
                return false;
            }

            // 公開ユーザー
            if (this.AuthMode.IsPublicUser)
            {
                // The public-user settings are compared only when this side has IsPublicUser set
                // and the other side's AuthType is "Device", "DeviceAndServer" or
                // "DeviceAndExtServer". For example, if this side is a public user and objInfo has
                // AuthType "Server", a difference in PublicUserSetting is ignored. The other
                // side's IsPublicUser is not read here.
                if ((objInfo.AuthMode.AuthType == "Device") 
                    || (objInfo.AuthMode.AuthType == "DeviceAndServer")
                    || (objInfo.AuthMode.AuthType == "DeviceAndExtServer"))
                {
                    if (!this.PublicUserSetting.Equals(objInfo.PublicUserSetting))
                    {
                        return false;
                    }
                }
            }

            //ユーザー認証/アカウントトラック
            if (!this.UserAndTrack.Equals(objInfo.UserAndTrack))
            {
                return false;
            }

            //ユーザー認証/セキュアプリント
            if (!this.AuthAndPrintSetting.Equals(objInfo.AuthAndPrintSetting))
            {
                return false;
            }

            //BOX操作権限
            if (!this.BoxOperation.Equals(objInfo.BoxOperation))
            {
                return false;
            }

            //プリントイージー認証
            if (!this.PrintEasyAuthentication.Equals(objInfo.PrintEasyAuthentication))
            {
                return false;
            }

            //ユーザー情報の個人設定がない場合の扱い
            if (!this.AuthDataSearch.Equals(objInfo.AuthDataSearch))
            {
                return false;
            }

            //履歴情報からの認証情報入力設定
            if (!this.StrengthenAuthSetting.Equals(objInfo.StrengthenAuthSetting))
            {
                return false;
            }

            //サーバーグループ割当て設定
            if (!this.ServerGroupSetting.Equals(objInfo.ServerGroupSetting))
            {
                return false;
            }
            return true;
        }

        // ユーザー認証使用時にアカウントトラックの利用を認めるか
        [XmlIgnore]
        public string TrackWithAuthentication
        {
            // Returns bool.TrueString or bool.FalseString rather than a bool. AuthType "None"
            // always gives "False". Otherwise the result is "True" only for TrackType
            // "OnWithUserAuthentication" or "UserSelect". For example, AuthType "Device" with
            // TrackType "AccountPassword" gives "False".
            get
            {
                // string.Equals called on AuthType throws NullReferenceException if AuthType is
                // null, and the same holds for every instance Equals call on these setting strings
                // below.
                if(this.AuthMode.AuthType.Equals("None"))
                {
                    return bool.FalseString;
                }

                if ((this.TrackMode.TrackType.Equals("OnWithUserAuthentication"))
                    || (this.TrackMode.TrackType.Equals("UserSelect")))
                {
                    return bool.TrueString;
                }
                else
                {
                    return bool.FalseString;
                }
            }
            // Changes TrackType only when authentication is in use and tracking is tied to users.
            // With AuthType "None", or with TrackType "None" or "Password", the assigned value is
            // ignored. Otherwise true selects "OnWithUserAuthentication" and false selects
            // "AccountPassword". For example, "Device" with "UserSelect" reads as "True".
            // Assigning "False" rewrites TrackType to "AccountPassword", and reading again gives
            // "False".
            set
            {
                if (this.AuthMode.AuthType.Equals("None"))
                {
                    return;
                }

                if (this.TrackMode.TrackType.Equals("None"))
                {
                    return;
                }

                if (this.TrackMode.TrackType.Equals("Password"))
                {
                    return;
                }

                // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
                // white space, and returns false for null. It throws FormatException for other
                // text such as "1" or "yes".
                if(Convert.ToBoolean(value))
                {
                    this.TrackMode.TrackType = "OnWithUserAuthentication";
                }
                else
                {
                    this.TrackMode.TrackType = "AccountPassword";
                }
            }
        }

        /// <summary>
        /// Gives the same answer as TrackWithAuthentication, but as a bool. The conversion cannot
        /// throw, because that getter returns only bool.TrueString or bool.FalseString.
        /// </summary>
        [XmlIgnore]
        public bool IsTrackWithAuthentication
        {
            get
            {
                return Convert.ToBoolean(this.TrackWithAuthentication);
            }
        }

        /// <summary>
        /// These four properties only wrap the private flags. XmlIgnore keeps them out of the XML,
        /// so their values do not survive XML serialization.
        /// </summary>
        [XmlIgnore]
        public CEnumDefine.EEditFlag ServerDetailEditFlag
        {
            get
            {
                return this.myServerDetailEditFlag;
            }
            set
            {
                this.myServerDetailEditFlag = value;
            }
        }

        [XmlIgnore]
        public CEnumDefine.EEditFlag ServerDownEditFlag
        {
            get
            {
                return this.myServerDownEditFlag;
            }
            set
            {
                this.myServerDownEditFlag = value;
            }
        }

        [XmlIgnore]
        public CEnumDefine.EEditFlag ExtensionServerEditFlag
        {
            get
            {
                return this.myExtensionServerEditFlag;
            }
            set
            {
                this.myExtensionServerEditFlag = value;
            }
        }

        /// <summary>
        /// Read by IsJobExecutionError and IsJobExecutionEdited.
        /// </summary>
        [XmlIgnore]
        public CEnumDefine.EEditFlag JobExecutionEditFlag
        {
            get
            {
                return this.myJobExecutionEditFlag;
            }
            set
            {
                this.myJobExecutionEditFlag = value;
            }
        }

        [XmlIgnore]
        public Boolean IsTrackMode
        {
            get
            {
                // Returns true for the eight AuthenticateMode values that include account
                // tracking, whether on the device or the server. Returns false for None, Device,
                // Server, MiddleServer, DeviceServer and ErrorMode. AuthenticateMode maps AuthType
                // "DeviceAndExtServer" to DeviceServer for every track type, so that auth type
                // always gives false here.
                switch (this.AuthenticateMode)
                {
                    case EAuthMode.DeviceTrack:        // デバイスで認証とアカウントの両方 （共通の認証とアカウント）
                        return true;
                    case EAuthMode.DeviceTrackWith:    // デバイスで認証とアカウントの両方 （連動）
                        return true;
                    case EAuthMode.ServerTrack:        // サーバーで認証とアカウントの両方 （共通の認証とアカウント）
                        return true;
                    case EAuthMode.ServerTrackWith:    // サーバーで認証とアカウントの両方 （連動）
                        return true;
                    case EAuthMode.TrackAccount:       // デバイスでアカウント
                        return true;
                    case EAuthMode.TrackPasswordOnly:  // デバイスでアカウントのパスワード
                        return true;
                    case EAuthMode.DeviceServerTrack:  // デバイスとサーバーで認証とアカウントの両方
                        return true;
                    case EAuthMode.DeviceServerTrackWith:  // デバイスとサーバーで認証とアカウントの両方
                        return true;
                    default:
                        return false;
                }
            }
        }

        [XmlIgnore]
        public Boolean IsUserAndTrackMode
        {
            get
            {
                // Returns true only when SimpleAuthenticateMode is UserAuthAndTrack. That value
                // arises from AuthType "Device", "Server", "DeviceAndServer" or
                // "DeviceAndExtServer" combined with TrackType "AccountPassword",
                // "OnWithUserAuthentication" or "UserSelect", while MiddleServerUse is not "On".
                // The listed cases and ErrorMode all fall through to false.
                switch(this.SimpleAuthenticateMode)
                {
                    case EAuthModeSimple.UserAuthAndTrack:
                        return true;
                    case EAuthModeSimple.None:
                    case EAuthModeSimple.TrackAccount:
                    case EAuthModeSimple.TrackPasswordOnly:
                    case EAuthModeSimple.UserAuth:
                    case EAuthModeSimple.MiddleServer:
                    default:
                        return false;
                }
            }
        }

        [XmlIgnore]
        public Boolean IsUserMode
        {
            get
            {
                // Returns true only for SimpleAuthenticateMode UserAuth. That value arises from
                // AuthType "Device", "Server", "DeviceAndServer" or "DeviceAndExtServer" with
                // TrackType "None", while MiddleServerUse is not "On".
                switch (this.SimpleAuthenticateMode)
                {
                    case EAuthModeSimple.UserAuth:
                        return true;
                    case EAuthModeSimple.UserAuthAndTrack:
                    case EAuthModeSimple.None:
                    case EAuthModeSimple.TrackAccount:
                    case EAuthModeSimple.TrackPasswordOnly:
                    case EAuthModeSimple.MiddleServer:
                    default:
                        return false;
                }
            }
        }

        /// <summary>
        /// 拡張認証コード値から認証モードの列挙型を取得
        /// </summary>
        [XmlIgnore]
        public EAuthMode AuthenticateMode
        {

            // Resolves the mode in a fixed order. MiddleServerUse "On" wins over every AuthType
            // and TrackType; after that, AuthType picks a row and TrackType picks the value in it.
            // "AccountPassword" and "UserSelect" give the same value in every row. A combination
            // with no case breaks out of the inner switch and ends at ErrorMode, as does an
            // unknown AuthType. Examples of such combinations are AuthType "None" with
            // "OnWithUserAuthentication", and "Device" with "Password".
            get
            {
                // IDデバイス中規模の利用
                if(this.AuthMode.MiddleServerUse.Equals("On"))
                {
                    return EAuthMode.MiddleServer;
                }

                // For example, AuthType "Server" with TrackType "OnWithUserAuthentication", while
                // MiddleServerUse is not "On", gives ServerTrackWith.
                switch (this.AuthMode.AuthType)
                {
                    case "None":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthMode.None;
                            case "AccountPassword": return EAuthMode.TrackAccount;
                            case "UserSelect": return EAuthMode.TrackAccount;
                            case "Password": return EAuthMode.TrackPasswordOnly; 
                        }
                        break;
                    case "Device":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthMode.Device;
                            case "AccountPassword": return EAuthMode.DeviceTrack;
                            case "UserSelect": return EAuthMode.DeviceTrack;
                            case "OnWithUserAuthentication": return EAuthMode.DeviceTrackWith;
                        } 
                        break;
                    case "Server":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthMode.Server;
                            case "AccountPassword": return EAuthMode.ServerTrack;
                            case "UserSelect": return EAuthMode.ServerTrack;
                            case "OnWithUserAuthentication": return EAuthMode.ServerTrackWith;
                        } 
                        break;
                    case "DeviceAndServer":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthMode.DeviceServer;
                            case "AccountPassword": return EAuthMode.DeviceServerTrack;
                            case "UserSelect": return EAuthMode.DeviceServerTrack;
                            case "OnWithUserAuthentication": return EAuthMode.DeviceServerTrackWith;
                        } 
                        break;
                    case "MiddleServer":
                        return EAuthMode.MiddleServer;
                    // This row ignores TrackType, so every "DeviceAndExtServer" setting maps to
                    // DeviceServer, including settings with tracking.
                    case "DeviceAndExtServer":
                        return EAuthMode.DeviceServer;
                }
                return EAuthMode.ErrorMode;
            }
        }

        /// <summary>
        /// シンプル認証におけるトラックモードについての取得
        /// </summary>
        [XmlIgnore]
        public ETrackModeSimple SimpleTrackMode
        {
            get
            {
                // Reduces SimpleAuthenticateMode to its tracking part. TrackAccount and
                // UserAuthAndTrack give Account, and TrackPasswordOnly gives Password. Every other
                // value gives None, including ErrorMode and, through the default branch,
                // MiddleServer.
                switch (this.SimpleAuthenticateMode)
                {
                    case EAuthModeSimple.ErrorMode:
                        return ETrackModeSimple.None;
                    case EAuthModeSimple.None:
                        return ETrackModeSimple.None;
                    case EAuthModeSimple.TrackAccount:
                        return ETrackModeSimple.Account;
                    case EAuthModeSimple.TrackPasswordOnly:
                        return ETrackModeSimple.Password;
                    case EAuthModeSimple.UserAuth:
                        return ETrackModeSimple.None;
                    case EAuthModeSimple.UserAuthAndTrack:
                        return ETrackModeSimple.Account;
                    default:
                        return ETrackModeSimple.None;
                }
            }
        }

        /// <summary>
        /// 拡張認証コード値から認証モードの列挙型を取得
        /// </summary>
        [XmlIgnore]
        public EAuthModeSimple SimpleAuthenticateMode
        {

            // Uses the same MiddleServerUse priority as AuthenticateMode but folds the device,
            // server and combined types into UserAuth or UserAuthAndTrack. It also resolves
            // "DeviceAndExtServer" by track type, so "DeviceAndExtServer" with "UserSelect" gives
            // UserAuthAndTrack. AuthType "None" with TrackType "UserSelect" has no case here and
            // yields ErrorMode, whereas AuthenticateMode gives TrackAccount for it.
            get
            {

                // IDデバイス中規模の利用
                if (this.AuthMode.MiddleServerUse.Equals("On"))
                {
                    return EAuthModeSimple.MiddleServer;
                }


                switch (this.AuthMode.AuthType)
                {
                    case "None":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple.None;
                            case "AccountPassword": return EAuthModeSimple.TrackAccount;
                            case "Password": return EAuthModeSimple.TrackPasswordOnly;
                        }
                        break;
                    case "Device":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple.UserAuth;
                            case "AccountPassword": return EAuthModeSimple.UserAuthAndTrack;
                            case "OnWithUserAuthentication": return EAuthModeSimple.UserAuthAndTrack; 
                            case "UserSelect": return EAuthModeSimple.UserAuthAndTrack; 
                        }
                        break;
                    case "Server":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple.UserAuth;
                            case "AccountPassword": return EAuthModeSimple.UserAuthAndTrack; 
                            case "OnWithUserAuthentication": return EAuthModeSimple.UserAuthAndTrack; 
                            case "UserSelect": return EAuthModeSimple.UserAuthAndTrack; 
                        }
                        break;
                    case "DeviceAndServer":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple.UserAuth;
                            case "AccountPassword": return EAuthModeSimple.UserAuthAndTrack; 
                            case "OnWithUserAuthentication": return EAuthModeSimple.UserAuthAndTrack; 
                            case "UserSelect": return EAuthModeSimple.UserAuthAndTrack; 
                        }
                        break;
                    case "MiddleServer":
                        return EAuthModeSimple.MiddleServer;
                    case "DeviceAndExtServer":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple.UserAuth;
                            case "AccountPassword": return EAuthModeSimple.UserAuthAndTrack;
                            case "OnWithUserAuthentication": return EAuthModeSimple.UserAuthAndTrack;
                            case "UserSelect": return EAuthModeSimple.UserAuthAndTrack;
                        }
                        break;
                }
                return EAuthModeSimple.ErrorMode;
            }
        }

        /// <summary>
        /// ※ zusbk用
        /// </summary>
        [XmlIgnore]
        public EAuthModeSimple_MideVan SimpleAuthenticateMode_MideVan
        {

            // Keeps the server kind that SimpleAuthenticateMode folds away. "Device" gives
            // UserAuth or UserAuthAndTrack, and "Server" gives Server or TrackAndServer.
            // "DeviceAndServer" gives UserAuthAndServer or UserAuthAndTrackAndServer, and
            // "DeviceAndExtServer" gives UserAuthAndExtServer or UserAuthAndTrackAndExtServer. In
            // each pair, the first value is for TrackType "None" and the second is for the three
            // tracking types. Unmatched combinations, such as "None" with "UserSelect", give
            // ErrorMode.
            get
            {

                // IDデバイス中規模の利用
                if (this.AuthMode.MiddleServerUse.Equals("On"))
                {
                    return EAuthModeSimple_MideVan.MiddleServer;
                }


                switch (this.AuthMode.AuthType)
                {
                    case "None":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple_MideVan.None;
                            case "AccountPassword": return EAuthModeSimple_MideVan.TrackAccount;
                            case "Password": return EAuthModeSimple_MideVan.TrackPasswordOnly;
                        }
                        break;
                    case "Device":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple_MideVan.UserAuth;
                            case "AccountPassword": return EAuthModeSimple_MideVan.UserAuthAndTrack;
                            case "OnWithUserAuthentication": return EAuthModeSimple_MideVan.UserAuthAndTrack;
                            case "UserSelect": return EAuthModeSimple_MideVan.UserAuthAndTrack;
                        }
                        break;
                    case "Server":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple_MideVan.Server;
                            case "AccountPassword": return EAuthModeSimple_MideVan.TrackAndServer;
                            case "OnWithUserAuthentication": return EAuthModeSimple_MideVan.TrackAndServer;
                            case "UserSelect": return EAuthModeSimple_MideVan.TrackAndServer;
                        }
                        break;
                    case "DeviceAndServer":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple_MideVan.UserAuthAndServer;
                            case "AccountPassword": return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer;
                            case "OnWithUserAuthentication": return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer;
                            case "UserSelect": return EAuthModeSimple_MideVan.UserAuthAndTrackAndServer;
                        }
                        break;
                    case "MiddleServer":
                        return EAuthModeSimple_MideVan.MiddleServer;
                    case "DeviceAndExtServer":
                        switch (this.TrackMode.TrackType)
                        {
                            case "None": return EAuthModeSimple_MideVan.UserAuthAndExtServer;
                            case "AccountPassword": return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer;
                            case "OnWithUserAuthentication": return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer;
                            case "UserSelect": return EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer;
                        }
                        break;
                }
                return EAuthModeSimple_MideVan.ErrorMode;
            }
        }

        public Boolean IsSameAuthMode(CAuthSetting target)
        {
            // Compares the raw strings rather than the derived enums, and an exact match of
            // AuthType, TrackType and MiddleServerUse returns true. Otherwise the settings still
            // count as the same in one case. This side must authenticate users, meaning AuthType
            // is not "None" or "MiddleServer" and MiddleServerUse is not "On", and its track type
            // must be "AccountPassword" or "OnWithUserAuthentication". The target's AuthType must
            // not be "None", and its track type must be one of those two. For example, this side
            // "Device"/"AccountPassword" against a target "Server"/"OnWithUserAuthentication"
            // returns true.
            if (this.AuthMode.AuthType.Equals(target.AuthMode.AuthType) 
                && this.TrackMode.TrackType.Equals(target.TrackMode.TrackType) 
                && this.AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse))
            {
                return true;
            }
            else
            {
                // アカウントトラック２重認証を認めない場合で、一方が認証に依存するトラック方式又は認証利用しない場合は一致とみなす。
                if(!AuthMode.AuthType.Equals("None") && !AuthMode.AuthType.Equals("MiddleServer") && !AuthMode.MiddleServerUse.Equals("On"))
                {
                    // The MiddleServer conditions above are tested on this instance only, and the
                    // target is checked only for AuthType "None". As a result, swapping this and
                    // target can change the result of the relaxed branch.
                    if (TrackMode.TrackType.Equals("AccountPassword") || TrackMode.TrackType.Equals("OnWithUserAuthentication") )
                    {
                        if (!target.AuthMode.AuthType.Equals("None"))
                        {
                            if(target.TrackMode.TrackType.Equals("AccountPassword") || target.TrackMode.TrackType.Equals("OnWithUserAuthentication"))
                            {
                                return true;
                            }
                        }
                    }
                }
            }

            return false;
        }

        public Boolean IsSameServerSetting(CAuthSetting target)
        {
            // Compares six server-related values of AuthMode, three of them inside
            // AuthMode.ServerSetting, and returns false at the first mismatch. It calls Equals on
            // the target's values, so those must be non-null. It does not look at AuthType or
            // TrackType.
            if (!target.AuthMode.ServerSetting.FunctionLimit.Equals(this.AuthMode.ServerSetting.FunctionLimit))
            {
                return false;
            }

            if (!target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(this.AuthMode.ServerSetting.ServerReconnectSetting))
            {
                return false;
            }

            if (!target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(this.AuthMode.ServerSetting.ActiveDirectoryTicket))
            {
                return false;
            }

            if (!target.AuthMode.OverWriteUserInfo.Equals(this.AuthMode.OverWriteUserInfo))
            {
                return false;
            }

            if (!target.AuthMode.AuthenticationCash.Equals(this.AuthMode.AuthenticationCash))
            {
                return false;
            }

            if (!target.AuthMode.EnableHomeAddress.Equals(this.AuthMode.EnableHomeAddress))
            {
                return false;
            }

            return true;
        }

        public Boolean IsSameJobExecutionSetting(CAuthSetting target)
        {
            // Compares only AuthMode.NoBalanceJobExecution, calling Equals on the target's value.
            if (!target.AuthMode.NoBalanceJobExecution.Equals(this.AuthMode.NoBalanceJobExecution))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// 詳細設定画面を表示する際に認証モードが同じか判断を行う。
        /// 通常表示では使用しない。
        /// </summary>
        /// <param name="target"></param>
        /// <returns></returns>
        public Boolean IsSameAuthModeForDetailWrite(CAuthSetting target)
        {
            // Uses the coarse SimpleAuthenticateMode, so settings that differ only in server kind
            // match. For example, "Device"/"None" and "Server"/"None" both give UserAuth and
            // return true. Two settings that both resolve to ErrorMode also count as the same.
            if (this.SimpleAuthenticateMode == target.SimpleAuthenticateMode)
            {
                return true;
            }

            return false;
        }

        public Boolean IsError()
        {
            // Added and Error both count as an error state, and any other flag value returns
            // false. The five later pairs apply the same rule to ServerEditFlag,
            // ServerDetailEditFlag, ServerDownEditFlag, JobExecutionEditFlag and
            // ExtensionServerEditFlag.
            switch (EditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsEdited()
        {
            // Returns true only for Update, so an Added or Error flag is reported by IsError and
            // not here. IsError and IsEdited never both return true for the same flag value.
            switch (EditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        public Boolean IsServerError()
        {
            // Applies the same rule as IsError to the public ServerEditFlag field.
            switch (ServerEditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsServerEdited()
        {
            switch (ServerEditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        public Boolean IsServerDetailError()
        {
            // Reads ServerDetailEditFlag, which XmlSerializer does not carry, so an instance it
            // creates holds Registered here and this method returns false.
            switch (ServerDetailEditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsServerDetailEdited()
        {
            switch (ServerDetailEditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        public Boolean IsServerDownError()
        {
            switch (ServerDownEditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsServerDownEdited()
        {
            switch (ServerDownEditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        public Boolean IsJobExecutionError()
        {
            // Applies the error rule to JobExecutionEditFlag, which is also absent from the XML.
            switch (JobExecutionEditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsJobExecutionEdited()
        {
            switch (JobExecutionEditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        public Boolean IsExtensionServerError()
        {
            // Applies the error rule to ExtensionServerEditFlag, which is also absent from the
            // XML.
            switch (ExtensionServerEditFlag)
            {
            case CEnumDefine.EEditFlag.Added:
            case CEnumDefine.EEditFlag.Error:
                return true;
            }
            return false;
        }

        public Boolean IsExtensionServerEdited()
        {
            switch (ExtensionServerEditFlag)
            {
            case CEnumDefine.EEditFlag.Update:
                return true;
            }
            return false;
        }

        /// <summary>
        /// Runs the same sequence of checks as Equals, including the public-user rule. The only
        /// difference is that AuthMode is compared through AuthMode.CompareWithout_AssignedAuthUser
        /// instead of its Equals. Edit flags are again ignored, and objInfo must not be null.
        /// </summary>
        public bool CompareWithout_AssignedAuthUser(CAuthSetting objInfo)
        {
            // 共通設定
            if (!this.CommonMode.Equals(objInfo.CommonMode))
            {
                return false;
            }

            // 認証方式
            if (!this.AuthMode.CompareWithout_AssignedAuthUser(objInfo.AuthMode))
            {
                return false;
            }

            // アカウントトラック方式
            if (!this.TrackMode.Equals(objInfo.TrackMode))
            {
                return false;
            }

            // 公開ユーザー
            if (this.AuthMode.IsPublicUser)
            {
                if ((objInfo.AuthMode.AuthType == "Device")
                    || (objInfo.AuthMode.AuthType == "DeviceAndServer")
                    || (objInfo.AuthMode.AuthType == "DeviceAndExtServer"))
                {
                    if (!this.PublicUserSetting.Equals(objInfo.PublicUserSetting))
                    {
                        return false;
                    }
                }
            }

            //ユーザー認証/アカウントトラック
            if (!this.UserAndTrack.Equals(objInfo.UserAndTrack))
            {
                return false;
            }

            //ユーザー認証/セキュアプリント
            if (!this.AuthAndPrintSetting.Equals(objInfo.AuthAndPrintSetting))
            {
                return false;
            }

            //BOX操作権限
            if (!this.BoxOperation.Equals(objInfo.BoxOperation))
            {
                return false;
            }

            //プリントイージー認証
            if (!this.PrintEasyAuthentication.Equals(objInfo.PrintEasyAuthentication))
            {
                return false;
            }

            //ユーザー情報の個人設定がない場合の扱い
            if (!this.AuthDataSearch.Equals(objInfo.AuthDataSearch))
            {
                return false;
            }

            //履歴情報からの認証情報入力設定
            if (!this.StrengthenAuthSetting.Equals(objInfo.StrengthenAuthSetting))
            {
                return false;
            }

            //サーバーグループ割当て設定
            if (!this.ServerGroupSetting.Equals(objInfo.ServerGroupSetting))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// This is the result type of AuthenticateMode. None is fixed at 0 and the other members
        /// take the following values in order, so reordering the members changes their numeric
        /// values.
        /// </summary>
        public enum EAuthMode
        {
            None = 0,

            Device,

            Server,

            /// <summary>
            /// Produced by AuthType "Device" with "AccountPassword" or "UserSelect".
            /// </summary>
            DeviceTrack,

            /// <summary>
            /// Produced by AuthType "Device" with "OnWithUserAuthentication".
            /// </summary>
            DeviceTrackWith,

            ServerTrack,

            ServerTrackWith,

            /// <summary>
            /// Produced by AuthType "None" with "AccountPassword" or "UserSelect".
            /// </summary>
            TrackAccount,

            /// <summary>
            /// Produced by AuthType "None" with "Password", the only row that accepts that track
            /// type.
            /// </summary>
            TrackPasswordOnly,

            /// <summary>
            /// Produced whenever MiddleServerUse is "On", and also by AuthType "MiddleServer".
            /// </summary>
            MiddleServer,

            /// <summary>
            /// Produced by "DeviceAndServer" with TrackType "None", and by every
            /// "DeviceAndExtServer" setting.
            /// </summary>
            DeviceServer,

            DeviceServerTrack,

            DeviceServerTrackWith,

            /// <summary>
            /// Returned for an unknown AuthType or for any AuthType and TrackType pair without a
            /// case.
            /// </summary>
            ErrorMode
        }

        /// <summary>
        /// This is the result type of SimpleAuthenticateMode. It drops the device and server
        /// distinction that EAuthMode keeps.
        /// </summary>
        public enum EAuthModeSimple
        {
            None,

            UserAuth,

            UserAuthAndTrack,

            TrackAccount,

            TrackPasswordOnly,

            MiddleServer,

            /// <summary>
            /// Returned when no case matches, for example AuthType "Device" with TrackType
            /// "Password".
            /// </summary>
            ErrorMode
        }

        /// <summary>
        /// This is the result type of SimpleAuthenticateMode_MideVan. Beyond the EAuthModeSimple
        /// names, it adds values that record which kind of server is involved.
        /// </summary>
        public enum EAuthModeSimple_MideVan
        {
            None,

            UserAuth,

            UserAuthAndTrack,

            TrackAccount,

            TrackPasswordOnly,

            MiddleServer,

            Server,

            /// <summary>
            /// Produced by AuthType "Server" with "AccountPassword", "OnWithUserAuthentication" or
            /// "UserSelect".
            /// </summary>
            TrackAndServer,

            UserAuthAndServer,

            UserAuthAndTrackAndServer,

            /// <summary>
            /// Produced by "DeviceAndExtServer" with TrackType "None".
            /// </summary>
            UserAuthAndExtServer,

            UserAuthAndTrackAndExtServer,

            ErrorMode
        }

        /// <summary>
        /// This is the result type of SimpleTrackMode. None also covers the MiddleServer and
        /// ErrorMode cases.
        /// </summary>
        public enum ETrackModeSimple
        {
            None,

            Account,

            Password
        }
    }
}
