/*
 * Converts a V30 user-authentication settings object into its V50 counterpart. ConvertItem copies
 * each section in turn: common mode, local auth mode, server setting, track mode and public-user
 * setting. It uses CCommon.ChengeBoolean to fill the V50 Is-prefixed flags and derives the V50
 * "All"/"BlackOnly"/"Off" function-limit strings. The three ConvertList overloads do the per-item
 * work. One copies AD domain entries; the other two build authentication-server entries from the
 * server setting or from each AD domain. ConvertItem then pads the server list with blank indexed
 * entries up to index 20.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth
{
    
    
    /// <summary>
    /// ユーザー認証情報設定 変換クラス
    /// <para>クラス名    : CAuthSetting</para>
    /// <para>コメント    : ユーザー認証情報設定の変換処理を持つクラスです。</para>
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// ユーザー認証情報設定パラメータを変換します
        /// </summary>
        /// <param name="source">ユーザー認証情報設定 に対して参照する実際のオブジェクト</param>
        /// <param name="dest">ユーザー認証情報設定 に返却する実際のオブジェクト</param>
        /// <returns></returns>
        /// <remarks>
        /// 下記内容（ユーザー認証情報設定パラメータ）の変換を行います。
        /// source(Object変換前)
        ///     <see cref="DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting"/>
        /// dest(Object変換後)
        ///     <see cref="DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting"/>
        /// </remarks>
        /// <history>
        ///     OpenAPI対応に伴い、現行I/Fから新I/Fへの変換コードを追加。
        /// </history>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // Shared counter for all three loops below. Each for statement re-initialises it, so
            // its value after one loop never leaks into the next.
            int intCnt = 0;

            // A caller-supplied dest is filled in place and also returned. Because dest is passed
            // by ref, a caller that passes null gets the newly created instance back through the
            // argument as well as the return value. A null source is dereferenced immediately and
            // throws.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting();
            }

            // 編集フラグ
            dest.EditFlag = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag);

            // 共通情報
            // CommonMode(共通設定)
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
            // The V30 on/off values pass through CCommon.ChengeBoolean to fill the V50 bool
            // properties. Values that keep the same shape, such as LimitAction, are assigned
            // directly.
            dest.CommonMode.IsNoAuthPrintOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            dest.CommonMode.IsNoAuthPullScanOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // AuthMode(ローカル認証設定)
            string strAuthType = string.Empty;
            // Kept in a local so the server-list branch further down can test the auth type after
            // the AuthMode copy.
            strAuthType = source.AuthMode.AuthType;
            dest.AuthMode.AuthType = source.AuthMode.AuthType;
            dest.AuthMode.IsListOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            dest.AuthMode.IsPublicUser = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            dest.AuthMode.IsBoxAdmin = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            
            // ServerSetting
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // The "2" strings for server-side limits are two-state only: "All" when the source
            // IsEnable* flag is set, else "Off". They never take "BlackOnly", unlike the
            // public-user block. They read the source's IsEnable* properties, not the bools just
            // written to dest.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            // Holder passed by ref to the copying overload of ConvertList, which fills it and
            // returns it.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo activeDirectoryDomainInfo = null;
            // Server type, domain, NTLM, NDS and password settings are copied unchanged from V30.
            dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A fresh list replaces whatever a reused dest held, so converting into the same dest
            // twice does not accumulate duplicate domains.
            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            for (intCnt = 0; intCnt <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCnt++)
            {
                // Reset on every pass so that ConvertList creates a new object for each domain.
                activeDirectoryDomainInfo = null;
                // Passing a ref argument selects the copying ConvertList overload. Each domain's
                // Index, Entry and ActiveDirectoryDomain are carried over as-is.
                dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCnt], ref activeDirectoryDomainInfo));
            }

            // Index of the first blank entry the padding loop will add. It stays 1 unless a server
            // branch below adds entries first.
            int intAuthStartNo = 1;
            // Also recreated on every call, so the final list holds only what this call adds:
            // server entries plus padding.
            dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList();

            // The string comparison is exact and case-sensitive. For any other auth type, no
            // server entries are added and the padding loop alone fills the list with 20 blank
            // entries indexed "1" to "20".
            if (strAuthType == "Server")
            {
                // A server type other than the three cases leaves DefaultServer untouched and
                // intAuthStartNo at 1. The result is then the same 20 blank entries as a
                // non-server auth type.
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The default server is the default AD domain. The first list entry is
                        // built from the whole server setting by the CServerSetting overload,
                        // which gives it Index "1".
                        dest.AuthMode.ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthStartNo = 2;
                        // At most 19 domains are converted after the first entry, capping the list
                        // at 20. Example: 3 domains give 4 entries and intAuthStartNo 5, so
                        // padding adds 5 to 20. 25 domains take only the first 19, leaving
                        // intAuthStartNo at 21, so padding adds nothing.
                        for (intCnt = 0; intCnt <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; intCnt++)
                        {
                            // 既定ドメインを含め20件まで取り込む (以降は無視)
                            if (intCnt < 19)
                            {
                                // Without ref this resolves to the CActiveDirectoryDomainInfo
                                // overload that returns a server entry. Each entry keeps the
                                // domain's own Index from the source.
                                dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intCnt]));
                                intAuthStartNo += 1;
                            }
                        }
                        break;

                    case "Nds":
                        // "1" matches the fixed Index "1" that the CServerSetting overload gives
                        // the single NDS entry added next.
                        dest.AuthMode.ServerSetting.DefaultServer = "1";
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthStartNo = 2;
                        break;

                    case "Ntlm":
                        // As for NDS, the default server points at the single entry with Index "1"
                        // built from the NTLM domain.
                        dest.AuthMode.ServerSetting.DefaultServer = "1";
                        dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intAuthStartNo = 2;
                        break;

                    default:

                        break;
                }
            }
            // Blank entries carry only Index; every other field keeps the
            // CAuthenticationServerInfo constructor defaults.
            if (intAuthStartNo <= 20)
            {
                // Example for NDS or NTLM: intAuthStartNo is 2, so entries "2" to "20" are added.
                // With the first entry, the list holds 20.
                for (intCnt = intAuthStartNo; intCnt <= 20; intCnt++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo authServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    authServerInfo.Index = intCnt.ToString();
                    dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(authServerInfo);
                }
            }

            // TrackMode(部門管理認証モード設定)
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // PublicUserSetting
            dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            // Public-user identity, password and track fields are copied unchanged, including
            // OverWritePassword and Password as stored in V30.
            dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
            dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
            dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
            dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
            dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            dest.PublicUserSetting.FunctionLimit.IsEnableScan = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            dest.PublicUserSetting.FunctionLimit.IsEnableBox = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // The print limit becomes three-state. Disabled gives "Off". Enabled with colour print
            // gives "All". Enabled with only black-and-white print gives "BlackOnly". If print is
            // enabled but neither ColorPrint nor BwPrint IsPrint is set, EnablePrint2 is not
            // assigned and keeps its previous value in dest.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // カラー印刷を含む
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                // 印刷不可
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }

            // Print-send follows the same rule as print, using the same source ColorPrint and
            // BwPrint flags. The same unassigned case applies when neither print flag is set.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                // カラー印刷を含む
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                // 印刷不可
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan uses ColorSend instead of the print flags. With no else-if gap, an enabled scan
            // is always set to either "All" or "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // カラー送信を含む
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                }
                // カラー送信を含まない
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }

            // Copy follows the print rule: colour print gives "All", black-and-white only gives
            // "BlackOnly". With neither set, EnableCopy2 is left unassigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                // カラー印刷を含む
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                // コピー不可
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            // Fax send follows the scan rule and is always assigned: ColorSend decides between
            // "All" and "BlackOnly" when enabled.
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                // カラー送信を含む
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                }
                // カラー送信を含まない
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            
            // Page limits and print/send flags are copied after the derived strings. Those strings
            // read the source objects, so this order does not change them.
            dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            dest.PublicUserSetting.TotalPrint.IsLimitOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsLimitOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            dest.PublicUserSetting.BwPrint.IsPrint = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            dest.PublicUserSetting.ColorPrint.IsLimitOn = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            dest.PublicUserSetting.ColorPrint.IsPrint = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            dest.PublicUserSetting.ColorSend.IsSend = DataConvertV77.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The returned object is the same instance now held in the caller's ref argument.
            return dest;
        }

        //2012/02/26 ExternalAuthI/F 対応 start

        /// <summary>
        /// ユーザー認証情報設定のActiveDirectoryドメイン情報を変換します
        /// </summary>
        /// <param name="source">ActiveDirectoryドメイン情報 に対して参照する実際のオブジェクト</param>
        /// <param name="dest">ActiveDirectoryドメイン情報 に返却する実際のオブジェクト</param>
        /// <returns></returns>
        /// <remarks>
        /// 下記内容（ユーザー認証情報設定のActiveDirectoryドメイン情報）の変換を行います。
        /// 【source(Object変換前)】
        ///     <see cref="DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo"/>
        /// 【dest(Object変換後)】
        ///     <see cref="DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo"/>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // When dest is supplied, its three fields are overwritten and any other fields keep
            // their existing values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            // Straight field copies with no conversion; Entry keeps the V30 representation.
            dest.Index = source.Index;
            dest.Entry = source.Entry;
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// ユーザー認証情報設定の認証先情報をOpenAPI I/F用クラスに変換します
        /// </summary>
        /// <param name="source">サーバー認証設定 に対して参照する実際のオブジェクト</param>
        /// <returns></returns>
        /// <remarks>
        /// 下記内容（サーバー認証設定 に対して参照する実際のオブジェクト の認証先情報）の変換を行います。
        /// 【source(Object変換前)】
        ///     <see cref="DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting"/>
        /// 【dest(Object変換後)】
        ///     <see cref="DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo"/>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
        {
            // A new entry is created on every call. A server type matching none of the cases
            // returns this object with only its constructor defaults.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    {
                        // OpenAPI
                        authenticationServerInfo.Index = "1";
                        // The entry built from the server setting is always the first one: fixed
                        // Index "1" and registered. For AD, both ServerName and the AD-specific
                        // domain come from ActiveDirectoryDomain.
                        authenticationServerInfo.IsEntryInfo = true;
                        authenticationServerInfo.ServerName = source.ActiveDirectoryDomain;
                        authenticationServerInfo.ServerType = source.ServerType;
                        authenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                        var editFlag = authenticationServerInfo.EditFlag;
                        SetEditFlag(ref editFlag);
                        break;
                    }
                case "Nds":
                    {
                        // OpenAPI
                        authenticationServerInfo.Index = "1";
                        authenticationServerInfo.IsEntryInfo = true;
                        authenticationServerInfo.ServerType = source.ServerType;
                        // For NDS, the tree serves as the display server name, while tree and
                        // context both go into NdsInfo.
                        authenticationServerInfo.ServerName = source.NdsTree;
                        authenticationServerInfo.NdsInfo.NdsTree = source.NdsTree;
                        authenticationServerInfo.NdsInfo.NdsContext = source.NdsContext;
                        var editFlag = authenticationServerInfo.EditFlag;
                        SetEditFlag(ref editFlag);
                        break;
                    }
                case "Ntlm":
                    {
                        // OpenAPI
                        authenticationServerInfo.Index = "1";
                        authenticationServerInfo.IsEntryInfo = true;
                        authenticationServerInfo.ServerType = source.ServerType;
                        // For NTLM, the domain fills both ServerName and the NTLM-specific block.
                        authenticationServerInfo.ServerName = source.NtlmDomain;
                        authenticationServerInfo.NtlmInfo.NtlmDomain = source.NtlmDomain;
                        var editFlag = authenticationServerInfo.EditFlag;
                        SetEditFlag(ref editFlag);
                        break;
                    }
            }
            
            // Each call returns a separate object, so entries added to the list never share state.
            return authenticationServerInfo;
        }

        /// <summary>
        /// ユーザー認証情報設定の認証先情報をOpenAPI I/F用クラスに変換します
        /// </summary>
        /// <param name="source">ActiveDirectoryドメイン情報 に対して参照する実際のオブジェクト</param>
        /// <returns></returns>
        /// <remarks>
        /// 下記内容（ActiveDirectoryドメイン情報 の認証先情報）の変換を行います。
        /// 【source(Object変換前)】
        ///     <see cref="DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo"/>
        /// 【dest(Object変換後)】
        ///     <see cref="DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo"/>
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Unlike the CServerSetting overload, Index comes from the source domain and
            // ServerType is fixed to "ActiveDirectory". Entry goes through
            // System.Convert.ToBoolean. A value it cannot interpret throws, which aborts the
            // ConvertItem call that is building the list.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = System.Convert.ToBoolean(source.Entry),
                ServerType="ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
            };
            // The domain is stored both as the display ServerName and in ActiveDirectoryInfo,
            // matching the AD case of the CServerSetting overload.
            authenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            var editFlag = authenticationServerInfo.EditFlag;
            SetEditFlag(ref editFlag);
            return authenticationServerInfo;
        }
        //2012/02/26 ExternalAuthI/F 対応 end

        /// <summary>
        /// 編集フラグ設定
        /// </summary>
        /// <param name="enmEditFlag">編集フラグ</param>
        private static void SetEditFlag(ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended)
            {
                enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
