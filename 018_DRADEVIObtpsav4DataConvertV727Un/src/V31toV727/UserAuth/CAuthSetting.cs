/*
 * Converts a V3.1 user-authentication settings object into its V7.2.7 form by copying values into
 * the nested objects of the destination. ConvertItem is the entry point. It fills common mode,
 * auth mode, server settings, tracking mode and public-user settings, and it calls the ConvertList
 * overloads to turn each V3.1 Active Directory domain entry into a V7.2.7 domain entry and, for
 * server authentication, into an authentication server entry. Flag-like source fields go through
 * Common.CCommon.ChengeBoolean. The V7.2.7 string function limits ("All", "BlackOnly", "Off") are
 * worked out from source boolean flags. The two ConvertList overloads that build server entries
 * pass each new entry's EditFlag through SetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727.UserAuth
{
    /// <summary>
    /// Holds no state: every member is static and works only on its arguments, so calls can be made
    /// in any order.
    /// </summary>
    public class CAuthSetting
    {
        #region メソッド

        /// <summary>
        /// クラスを作成します.
        /// </summary>
        /// <param name="source">V3.1(認証設定).</param>
        /// <param name="dest">V7.2.7(認証設定).</param>
        /// <returns>V7.2.7(認証設定).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting dest)
        {
            // Because dest is passed by ref, a null caller variable is replaced by a new object
            // and the caller receives that object. A non-null dest is filled in place. The nested
            // objects read below (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
            // PublicUserSetting and their children) are used without null checks, so they must
            // already exist on dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting();
            }
            // i is one loop counter shared by every loop below, and each loop resets it. s keeps
            // the source auth type for the switch that builds the authentication server list.
            int i = 0;
            string s = "";

            // The V3.1 edit flag is mapped to the V7.2.7 enum by Common.CCommon.GetEditFlag. The
            // nested settings below get no edit flag of their own.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // 共通設定
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CCommonMode destCommonMode = dest.CommonMode;
            {
                // LimitAction is copied as it is. The two no-auth flags are converted from their
                // V3.1 representation through ChengeBoolean.
                destCommonMode.LimitAction = source.CommonMode.LimitAction;
                destCommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
                destCommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            }

            // 認証設定
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthMode destAuthMode = dest.AuthMode;
            {
                // The auth type is kept in s as well as copied. Only the value "Server" later adds
                // real authentication server entries; any other value leaves only padded
                // placeholder entries.
                s = source.AuthMode.AuthType;
                destAuthMode.AuthType = source.AuthMode.AuthType;
                destAuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
                destAuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                destAuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
                destAuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

                // サーバー設定
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CServerSetting destServerSetting = destAuthMode.ServerSetting;
                {
                    #region サーバ設定 - 機能制限

                    // This is the server-level limit object. The Is* booleans come from
                    // ChengeBoolean of the V3.1 fields. The string fields below come from the V3.1
                    // IsEnable* booleans and only ever become "All" or "Off", never "BlackOnly".
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit FunctionLimit = destServerSetting.FunctionLimit;
                    {
                        FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
                        FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
                        FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
                        FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
                        FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
                        FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

                        // Version4.0からString
                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            // Example: a source IsEnableCopy of true gives "All". False gives
                            // "Off", and the same holds for the scan, pull-print, fax and print
                            // blocks that follow.
                            FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnableCopy2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                        {
                            FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnableScan2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnablePrintSend2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnableFaxSend2 = "Off";
                        }

                        if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnablePrint2 = "Off";
                        }

                    }
                    #endregion

                    #region サーバ設定 - サーバ情報

                    // NtlmInfo is the ref slot handed to the domain-info ConvertList. It is set
                    // back to null on every pass so that each call creates a new object. If it
                    // were not reset, the same object would be filled again and added again, and
                    // every list entry would show the last domain.
                    DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo NtlmInfo = null;
                    {
                        // These server fields are copied as they are, with no check against
                        // ServerType.
                        destServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        destServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        destServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        destServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        destServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        destServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        destServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // A new list replaces any existing one, so earlier domain entries on dest
                        // are dropped. Source order is kept, with one entry per source domain and
                        // no upper limit here.
                        destServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            NtlmInfo = null;
                            destServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref NtlmInfo));
                        }
                    }
                    // Count is the first Index value that still needs a placeholder entry. It
                    // stays 1 when no server entry is added.
                    int Count = 1;
                    // The authentication server list is always rebuilt from scratch, so entries
                    // already on dest are discarded before the switch adds new ones.
                    destServerSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
                    // Only the auth type "Server" combined with a ServerType of ActiveDirectory,
                    // Nds or Ntlm adds entries. Every other combination leaves the list empty
                    // before padding.
                    switch (s)
                    {
                        case "Server":
                            switch (source.AuthMode.ServerSetting.ServerType)
                            {
                                // For ActiveDirectory, the first entry comes from the server
                                // setting itself with Index "1". It is followed by one entry per
                                // domain, each keeping its own source Index. Example: 3 domains
                                // give 4 entries and Count 5. 25 domains give 1 + 19 entries and
                                // Count 21, so the padding below is skipped and the list has 20
                                // entries.
                                case "ActiveDirectory":
                                    destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    Count = 2;
                                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                                    {
                                        // Stops after the 19th domain (i from 0 to 18), so the
                                        // primary entry plus domains never exceed 20 entries.
                                        if (i >= 19)
                                        {
                                            break;
                                        }
                                        destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                        Count += 1;
                                    }
                                    break;
                                // For Nds, ConvertList sets only IsEntryInfo and the edit flag and
                                // assigns no Index. Padding still starts at Index 2.
                                case "Nds":
                                    destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    Count = 2;
                                    break;
                                // For Ntlm, the single entry gets Index "1" and the NTLM domain as
                                // its server name, and padding starts at 2.
                                case "Ntlm":
                                    destServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                                    Count = 2;
                                    break;
                            }
                            break;
                    }
                    // Empty entries fill Index values Count through 20, so the list usually ends
                    // with 20 entries. Examples: no server gives entries 1..20; Nds or Ntlm gives
                    // 1 entry plus 2..20; AD with 3 domains gives 4 entries plus 5..20. When Count
                    // exceeds 20, nothing is padded.
                    if (Count <= 20)
                    {
                        for (i = Count; i <= 20; i++)
                        {
                            // Each placeholder is a new default object with only Index set, as a
                            // decimal string such as "7". Unlike converted entries, placeholders
                            // are not passed through SetEditFlag.
                            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo AuthenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                            AuthenticationServerInfo.Index = i.ToString();
                            destServerSetting.AuthenticationServerInfoList.Add(AuthenticationServerInfo);
                        }
                    }
                    #endregion
                }
            }

            // 部数カウント単位の設定
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // 公用ユーザ設定
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting publicUserSetting = dest.PublicUserSetting;
            {
                // Public-user identity and tracking fields are copied as they are, including the
                // password text.
                publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                publicUserSetting.UserType = source.PublicUserSetting.UserType;
                publicUserSetting.Address = source.PublicUserSetting.Address;
                publicUserSetting.UserName = source.PublicUserSetting.UserName;
                publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                publicUserSetting.Password = source.PublicUserSetting.Password;
                publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                publicUserSetting.TrackName = source.PublicUserSetting.TrackName;


                #region 機能制限
                // The public-user Is* limits come from ChengeBoolean. Each string limit depends on
                // its V3.1 IsEnable* flag together with the V3.1 ColorPrint.IsPrint,
                // BwPrint.IsPrint or ColorSend.IsSend. These are source values, not the
                // destination print settings assigned further down.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit FunctionLimit = publicUserSetting.FunctionLimit;
                {
                    FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
                    FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
                    FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
                    FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
                    FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
                    FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

                    // Version4.0からString
                    #region 印刷
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                    {
                        // Example: print enabled with color allowed gives "All". Enabled with only
                        // mono allowed gives "BlackOnly". Enabled with neither allowed assigns
                        // nothing, so EnablePrint2 keeps whatever value dest already held.
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        FunctionLimit.EnablePrint2 = "Off";
                    }
                    #endregion

                    #region プルプリント
                    // Pull print follows the same rule as print and keys on the same color and
                    // mono print flags, including leaving the value unchanged when neither is
                    // allowed.
                    if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                    {
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        FunctionLimit.EnablePrintSend2 = "Off";
                    }
                    #endregion

                    #region スキャン
                    // Scan keys on color send, so when scan is enabled it always gets "All" or
                    // "BlackOnly". No case leaves it unassigned.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                    {
                        if (source.PublicUserSetting.ColorSend.IsSend == true)
                        {
                            FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        FunctionLimit.EnableScan2 = "Off";
                    }
                    #endregion

                    #region コピー
                    // Copy follows the print rule: color allowed gives "All", mono only gives
                    // "BlackOnly", and neither allowed leaves EnablePrint2's sibling EnableCopy2
                    // unchanged.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                    {
                        if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                        {
                            FunctionLimit.EnableCopy2 = "All";
                        }
                        else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                        {
                            FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        FunctionLimit.EnableCopy2 = "Off";
                    }
                    #endregion

                    #region FaxSend
                    // Fax send follows the scan rule and keys on color send.
                    if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                    {
                        if (source.PublicUserSetting.ColorSend.IsSend == true)
                        {
                            FunctionLimit.EnableFaxSend2 = "All";
                        }
                        else
                        {
                            FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        }
                    }
                    else
                    {
                        FunctionLimit.EnableFaxSend2 = "Off";
                    }
                    #endregion
                }
                #endregion

                // 印刷枚数制限設定
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint TotalPrint = publicUserSetting.TotalPrint;
                {
                    // The page limit is copied as it is, and its on/off flag goes through
                    // ChengeBoolean.
                    TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
                }

                // モノクロ印刷設定
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint BwPrint = publicUserSetting.BwPrint;
                {
                    // Mono print settings are written after the string limits were worked out, so
                    // changing them here does not affect the values above.
                    BwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
                    BwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
                    BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                }

                // カラー印刷設定
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint ColorPrint = publicUserSetting.ColorPrint;
                {
                    // Color print is copied with the same pattern as mono print: the flags are
                    // converted and the limit is copied as it is.
                    ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
                    ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
                    ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                }

                // 送信設定
                publicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            }
            // Returns the same object the ref parameter now refers to.
            return dest;
        }

        /// <summary>
        /// クラスを作成します.
        /// </summary>
        /// <param name="source">V3.1(アクティブディレクトリドメイン情報).</param>
        /// <param name="dest">V7.2.7(アクティブディレクトリドメイン情報).</param>
        /// <returns>V7.2.7(アクティブディレクトリドメイン情報).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList(DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, 
                ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same ref pattern as ConvertItem: a null dest becomes a new object and a non-null
            // dest is overwritten in place.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destInfo = dest;
            {
                // Only Index, Entry and the domain name are copied. This overload leaves the edit
                // flag untouched, unlike the two server-entry overloads.
                destInfo.Index = source.Index;
                destInfo.Entry = source.Entry;
                destInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            }
            return dest;
        }

        /// <summary>
        /// クラスを作成します.
        /// </summary>
        /// <param name="source">V31(認証設定情報).</param>
        /// <returns>V7.2.7(認証サーバ情報).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Always builds a new entry. A ServerType other than the three cases returns a default
            // object that has not been passed through SetEditFlag.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo();

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo destValue = dest;
            {
                switch (source.ServerType)
                {
                    // The Active Directory entry always gets Index "1". Its domain is used both as
                    // the server name and as the Active Directory domain, and ActiveDirectoryInfo
                    // must already exist on the new object.
                    case "ActiveDirectory":
                        {
                            destValue.Index = "1";
                            destValue.IsEntryInfo = true;
                            destValue.ServerName = source.ActiveDirectoryDomain;
                            destValue.ServerType = "ActiveDirectory";
                            destValue.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                            { var refEditFlag = destValue.EditFlag; SetEditFlag(ref refEditFlag); destValue.EditFlag = refEditFlag; }
                        }
                        break;
                    // The Nds entry only gets IsEntryInfo false and the edit-flag step. No Index,
                    // server type or name is set.
                    case "Nds":
                        {
                            destValue.IsEntryInfo = false;
                            { var refEditFlag = destValue.EditFlag; SetEditFlag(ref refEditFlag); destValue.EditFlag = refEditFlag; }
                        }
                        break;
                    // Ntlm mirrors the Active Directory case with the NTLM domain, and NtlmInfo
                    // must already exist on the new object.
                    case "Ntlm":
                        {
                            destValue.Index = "1";
                            destValue.IsEntryInfo = true;
                            destValue.ServerType = "Ntlm";
                            destValue.ServerName = source.NtlmDomain;
                            destValue.NtlmInfo.NtlmDomain = source.NtlmDomain;
                            { var refEditFlag = destValue.EditFlag; SetEditFlag(ref refEditFlag); destValue.EditFlag = refEditFlag; }
                        }
                        break;
                }
            }
            return dest;
        }

        /// <summary>
        /// クラスを作成します.
        /// </summary>
        /// <param name="source">V31(アクティブディレクトリドメイン情報).</param>
        /// <returns>V7.2.7(認証サーバ情報).</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Each domain entry keeps its source Index. Entry is passed to
            // System.Convert.ToBoolean, which throws on a value it cannot convert. The nested
            // ActiveDirectoryInfo initializer sets a property on the object the constructor
            // already made rather than creating one, so that object must exist.
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
            { var refEditFlag = dest.EditFlag; SetEditFlag(ref refEditFlag); dest.EditFlag = refEditFlag; }
            // The returned entry is new on every call, so adding it to a list never aliases
            // another entry.
            return dest;
        }

        /// <summary>
        /// 編集フラグを設定します.
        /// </summary>
        /// <param name="enmEditFlag">編集フラグ.</param>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // Only Registered is changed, to Appended; every other flag is left as it was. Callers
            // copy EditFlag to a local, pass it by ref and write it back, because C# cannot pass a
            // property as a ref argument.
            if (enmEditFlag == DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }

        #endregion
    }
}
