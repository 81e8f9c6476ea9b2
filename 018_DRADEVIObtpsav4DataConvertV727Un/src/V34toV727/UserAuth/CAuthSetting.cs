/*
 * Converts a V34 user-authentication settings object into its V727 counterpart by copying each
 * section field by field into a V727 object, creating that object when the caller passes null.
 * ConvertItem drives the whole conversion: it fills the common mode, auth mode, server setting,
 * track mode and public-user sections. It calls the ConvertList overloads to turn Active Directory
 * domain entries and the server setting into V727 list items. The authentication server list is
 * always rebuilt to exactly 20 entries, with real entries first and blank indexed entries after.
 * Each ConvertList overload that builds a server entry copies its EditFlag to a local, passes it
 * to SetEditFlag and writes it back.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.UserAuth
{
    /// <summary>
    /// 認証パラメータの変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証パラメータを変換を行います。
        /// </summary>
        /// <param name="source">コピー元の認証パラメータオブジェクト</param>
        /// <param name="dest">コピー先の認証パラメータオブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {
            // _AuthType holds the source auth type for the server-list decision further down;
            // intCount and intCount2 hold the last indexes for the two domain loops, and i is
            // shared by every loop in this method.
            string _AuthType;
            int intCount;
            int intCount2;
            int i = 0;

            // dest is passed by ref, so when it is null the new object created here also replaces
            // the caller's variable; when it is not null, its existing sections are overwritten in
            // place. The nested sections of dest (CommonMode, AuthMode, ServerSetting,
            // FunctionLimit, TrackMode, PublicUserSetting and its parts) are written without being
            // created here, so they must already exist; source and its nested sections are
            // likewise read without null checks.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting();
            }

            //**********************
            // 認証パラメータ
            //**********************
            {
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting w_dataWork = dest;

                // 編集状態
                w_dataWork.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.Common.CCommon.GetEditFlag(source.EditFlag);

                //**********************
                // コモンモード
                //**********************
                {
                    // The withBlock locals only shorten the paths into dest's sections; each value
                    // comes from the matching source section, with on/off flags passed through
                    // Common.CCommon.ChengeBoolean and other values copied as they are.
                    var withBlock = w_dataWork.CommonMode;
                    withBlock.LimitAction = source.CommonMode.LimitAction;
                    withBlock.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                    withBlock.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
                }

                //**********************
                // 認証モード
                //**********************
                {
                    var withBlock1 = w_dataWork.AuthMode;
                    // The auth type is captured here but only tested later, when the
                    // authentication server list is rebuilt.
                    _AuthType = source.AuthMode.AuthType;
                    withBlock1.AuthType = source.AuthMode.AuthType;
                    withBlock1.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
                    withBlock1.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    withBlock1.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                    withBlock1.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

                    {
                        var withBlock2 = withBlock1.ServerSetting;
                        {
                            var withBlock3 = withBlock2.FunctionLimit;
                            // The Is... flags are built from the source's EnableXxx values, while
                            // IsEnableAddressManualInput and IsEnableScanToUsb are copied straight
                            // across from same-named source properties.
                            withBlock3.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                            withBlock3.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                            withBlock3.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                            withBlock3.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                            withBlock3.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                            withBlock3.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
                            withBlock3.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                            withBlock3.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            // The ...2 fields are derived from the source's IsEnableXxx booleans,
                            // not from the EnableXxx values converted above, and for the server
                            // setting they only ever take "All" or "Off", never "BlackOnly"; for
                            // example IsEnableCopy false gives EnableCopy2 "Off".
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                            {
                                withBlock3.EnableCopy2 = "All";
                            }
                            else
                            {
                                withBlock3.EnableCopy2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                            {
                                withBlock3.EnableScan2 = "All";
                            }
                            else
                            {
                                withBlock3.EnableScan2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                            {
                                withBlock3.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                withBlock3.EnablePrintSend2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                            {
                                withBlock3.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                withBlock3.EnableFaxSend2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                            {
                                withBlock3.EnablePrint2 = "All";
                            }
                            else
                            {
                                withBlock3.EnablePrint2 = "Off";
                            }
                        }
                        // Buffer for ConvertList's ref parameter in the domain loop below.
                        DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo w_dataWorkActiveDirectoryDomainInfo = null;     // アクティブディレクトリドメイン情報(サーバー参照用)
                        // Server type and domain names are copied as they are; the server type
                        // also picks which real entries the authentication server list receives
                        // below.
                        withBlock2.ServerType = source.AuthMode.ServerSetting.ServerType;
                        withBlock2.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        withBlock2.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        withBlock2.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        withBlock2.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        withBlock2.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        withBlock2.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        //**********************
                        // サーバー設定情報
                        //**********************
                        // アクティブディレクトリドメイン情報
                        withBlock2.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The domain list has just been replaced by a fresh collection, and every
                        // source domain entry is converted into it with no cap on the count; with
                        // an empty source list intCount is -1 and the loop does not run. The same
                        // source entries are converted again below into authentication server
                        // entries, where a cap applies.
                        intCount = ((System.Collections.CollectionBase)source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1;
                        for (i = 0; i <= intCount; i++)
                        {
                            // Resetting to null before each call makes ConvertList create a new
                            // object for each element; if the variable kept the previous result,
                            // ConvertList would write into that same object and every list slot
                            // would reference one shared instance holding the last entry's values.
                            w_dataWorkActiveDirectoryDomainInfo = null;
                            withBlock2.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref w_dataWorkActiveDirectoryDomainInfo));
                        }

                        //**********************
                        // 認証サーバー情報
                        //**********************
                        int j = 1;
                        // j is the next 1-based slot number to fill; it starts at 1 so that, when
                        // the auth type is not "Server" or the server type matches no case, all 20
                        // slots become blank entries.
                        withBlock2.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
                        // 認証モード
                        if (_AuthType == "Server")
                        {
                            // サーバー認証
                            switch (source.AuthMode.ServerSetting.ServerType)
                            {
                                // アクティブディレクトリ
                                case "ActiveDirectory":
                                    // For Active Directory, the first entry is built from the
                                    // server setting itself (Index "1"), then j moves to 2 and
                                    // each domain entry is appended after it.
                                    withBlock2.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    j = 2;
                                    intCount2 = ((System.Collections.CollectionBase)source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1;
                                    for (i = 0; i <= intCount2; i++)
                                    {
                                        // At most 19 domain entries are added (i from 0 to 18), so
                                        // with the first entry the list holds at most 20 real
                                        // entries and j ends at most at 21. Example: 3 domains
                                        // give 4 real entries and j = 5.
                                        if (i >= 19)
                                        {
                                            break;
                                        }
                                        // These entries take their Index from the source domain
                                        // entry, not from j, so the numbering of this part follows
                                        // the source data.
                                        withBlock2.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                        j += 1;
                                    }
                                    break;
                                // Novell
                                case "Nds":
                                    // Nds and Ntlm add only the single entry built from the server
                                    // setting and leave slot 2 onward to the padding below.
                                    withBlock2.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    j = 2;
                                    break;
                                // NTLM
                                case "Ntlm":
                                    withBlock2.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    j = 2;
                                    break;

                            }
                        }
                        // 残りは空欄
                        if (j <= 20)
                        {
                            // Padding fills slots j through 20 with new entries that carry only an
                            // Index, so every path yields 20 entries in total. Example: Nds gives
                            // 1 real entry and blanks "2" to "20"; a non-server auth type gives
                            // blanks "1" to "20"; 19 or more domains leave j at 21 and skip this
                            // loop.
                            for (i = j; i <= 20; i++)
                            {
                                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo w_dataWorkAuthenticationServerInfo = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                                w_dataWorkAuthenticationServerInfo.Index = i.ToString();
                                withBlock2.AuthenticationServerInfoList.Add(w_dataWorkAuthenticationServerInfo);
                            }
                        }

                    }
                }

                //**********************
                // トラック情報設定
                //**********************
                w_dataWork.TrackMode.TrackType = source.TrackMode.TrackType;

                //**********************
                // 公開ユーザー設定
                //**********************
                {
                    // Public-user fields, including Password, are copied as they are; the
                    // function-limit and limit flags below go through ChengeBoolean.
                    var withBlock5 = w_dataWork.PublicUserSetting;
                    withBlock5.AuthNo = source.PublicUserSetting.AuthNo;
                    withBlock5.UserType = source.PublicUserSetting.UserType;
                    withBlock5.Address = source.PublicUserSetting.Address;
                    withBlock5.UserName = source.PublicUserSetting.UserName;
                    withBlock5.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    withBlock5.Password = source.PublicUserSetting.Password;
                    withBlock5.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    withBlock5.TrackID = source.PublicUserSetting.TrackID;
                    withBlock5.TrackName = source.PublicUserSetting.TrackName;
                    withBlock5.IconID = source.PublicUserSetting.IconID;
                    {
                        var withBlock6 = withBlock5.FunctionLimit;
                        withBlock6.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                        withBlock6.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                        withBlock6.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                        withBlock6.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                        withBlock6.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                        withBlock6.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
                        withBlock6.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        withBlock6.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        // For the public user, Print, PrintSend and Copy become "All" when
                        // ColorPrint.IsPrint is set, "BlackOnly" when only BwPrint.IsPrint is set,
                        // and "Off" when the function is disabled. When the function is enabled
                        // but neither print flag is set, the value is not assigned and keeps what
                        // dest already held. These checks read the source's IsPrint values, not
                        // the values written to withBlock5 further down.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                withBlock6.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                withBlock6.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            withBlock6.EnablePrint2 = "Off";
                        }
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                withBlock6.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                withBlock6.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            withBlock6.EnablePrintSend2 = "Off";
                        }
                        // Scan and FaxSend test ColorSend.IsSend instead: an enabled function
                        // gives "All" with color send and "BlackOnly" without it, so an enabled
                        // function is always assigned here.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend)
                            {
                                withBlock6.EnableScan2 = "All";
                            }
                            else
                            {
                                withBlock6.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            withBlock6.EnableScan2 = "Off";
                        }
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                        {
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                withBlock6.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                withBlock6.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            withBlock6.EnableCopy2 = "Off";
                        }
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend)
                            {
                                withBlock6.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                withBlock6.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            withBlock6.EnableFaxSend2 = "Off";
                        }
                    }
                    {
                        // Limit values are copied unchanged; only the LimitOn, Print and Send
                        // flags are converted.
                        var withBlock7 = withBlock5.TotalPrint;
                        withBlock7.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        withBlock7.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
                    }
                    {
                        var withBlock8 = withBlock5.BwPrint;
                        withBlock8.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                        withBlock8.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                        withBlock8.Limit = source.PublicUserSetting.BwPrint.Limit;
                    }
                    {
                        var withBlock9 = withBlock5.ColorPrint;
                        withBlock9.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                        withBlock9.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                        withBlock9.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    }
                    withBlock5.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
                }
            }

            // This is the same object the caller's ref variable now holds.
            return dest;

        }
        /// <summary>
        /// アクティブディレクトリの情報を変換を行います。
        /// </summary>
        /// <param name="source">コピー元のアクティブディレクトリの情報オブジェクト</param>
        /// <param name="dest">コピー先のアクティブディレクトリの情報のオブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same pattern as ConvertItem: a null dest is replaced by a new object that the
            // caller's ref variable also receives; otherwise the given object is overwritten.
            // Index, Entry and ActiveDirectoryDomain are copied unchanged.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            {
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo w_dataWork = dest;

                w_dataWork.Index = source.Index;
                w_dataWork.Entry = source.Entry;
                w_dataWork.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            }

            return dest;
        }
        /// <summary>
        /// 認証サーバーの情報を変換を行います。
        /// </summary>
        /// <param name="source">コピー元のサーバー設定情報オブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting source)
        {
            // A new entry is built on every call, so its fields start at the
            // CAuthenticationServerInfo constructor's defaults.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo w_dataWork = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            // Only the three server types below fill the entry; any other ServerType returns the
            // entry with its constructor defaults and SetEditFlag is not called. ConvertItem calls
            // this overload only for these three types.
            switch (source.ServerType)
            {
                // アクティブディレクトリ
                case "ActiveDirectory":
                    // Active Directory and NTLM entries are fixed at Index "1" because ConvertItem
                    // adds them as the first server slot; the server name and the type-specific
                    // info both take the domain name.
                    w_dataWork.Index = "1";
                    w_dataWork.IsEntryInfo = true;
                    w_dataWork.ServerName = source.ActiveDirectoryDomain;
                    w_dataWork.ServerType = "ActiveDirectory";
                    w_dataWork.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = w_dataWork.EditFlag; SetEditFlag(ref refEditFlag); w_dataWork.EditFlag = refEditFlag; }
                    break;
                // Novell
                case "Nds":
                    // For Nds, only IsEntryInfo is set to false; Index, ServerName and ServerType
                    // keep their constructor defaults.
                    w_dataWork.IsEntryInfo = false;
                    { var refEditFlag = w_dataWork.EditFlag; SetEditFlag(ref refEditFlag); w_dataWork.EditFlag = refEditFlag; }
                    break;
                // NTLM
                case "Ntlm":
                    w_dataWork.Index = "1";
                    w_dataWork.IsEntryInfo = true;
                    w_dataWork.ServerType = "Ntlm";
                    w_dataWork.ServerName = source.NtlmDomain;
                    w_dataWork.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = w_dataWork.EditFlag; SetEditFlag(ref refEditFlag); w_dataWork.EditFlag = refEditFlag; }
                    break;
            }

            return w_dataWork;
        }
        /// <summary>
        /// 認証サーバーの情報を変換を行います。
        /// </summary>
        /// <param name="source">コピー元のアクティブディレクトリの情報オブジェクト</param>
        /// <returns>コピー先のオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The nested "ActiveDirectoryInfo = { ... }" initializer sets ActiveDirectoryDomain on
            // the ActiveDirectoryInfo object the constructor already created; it does not create
            // one, so the constructor must supply it. Convert.ToBoolean(source.Entry) throws if
            // Entry holds a value it cannot read as a boolean.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo w_dataWork = new DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain
                }
            };
            { var refEditFlag = w_dataWork.EditFlag; SetEditFlag(ref refEditFlag); w_dataWork.EditFlag = refEditFlag; }

            return w_dataWork;
        }
        /// <summary>
        /// 編集状態により4(新規)が来た場合は1(追加)に変更する。
        /// </summary>
        /// <param name="enmEditFlag">編集状態</param>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // The flag comes in by ref because callers copy the EditFlag property into a local,
            // pass that, and store it back; C# does not allow a property to be passed by ref
            // directly.
            if (enmEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended)
            {
                enmEditFlag = DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
