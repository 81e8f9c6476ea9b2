/*
 * Converts a V31 user-authentication setting object into the V79 one by copying fields into an
 * existing or new destination, turning old flag values into the new form through
 * CCommon.ChengeBoolean. ConvertItem drives the conversion: it fills common mode, authentication
 * mode, server setting, tracking mode and public-user setting. It calls the ConvertList overloads
 * to build the Active Directory domain list and the 20-slot authentication server list.
 * Per-function strings such as EnablePrint2 are derived from the old boolean flags, and the
 * public-user values also depend on the colour print, black-and-white print and colour send flags.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using objOld = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using objNew = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using objOldPara = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using objNewPara = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.UserAuth
{
    /// <summary>
    /// 認証要求設定情報変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Fills dest from source and returns that same object; when dest is null a new one is
        /// created and handed back through the ref. Nested parts of dest such as CommonMode,
        /// AuthMode, ServerSetting, FunctionLimit and PublicUserSetting are read here, not created,
        /// so they must already exist on it, and every nested part of source read below must be
        /// non-null as well.
        /// </summary>
        public static objNew.CAuthSetting ConvertItem(objOld.CAuthSetting source, ref objNew.CAuthSetting dest)
        {
            int i = 0;
            if (dest == null)
            {
                dest = new objNew.CAuthSetting();
            }
            // work is only an alias of dest, so every assignment below changes the caller's object
            // directly.
            objNew.CAuthSetting work = dest;



            //編集状態
            work.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //以下は移植
            objNewPara.CCommonMode commonMode = work.CommonMode;
            commonMode.LimitAction = source.CommonMode.LimitAction;
            //認証なし許可印刷on
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            //認証なし許可取出しスキャンon
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);


            //認証種別
            objNewPara.CAuthMode authMode = work.AuthMode;
            // The authentication type is kept in a local because further down it decides whether
            // the authentication server list gets any real entry.
            string strAuthType = source.AuthMode.AuthType;
            authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //サーバー設定
            objNewPara.CServerSetting server = authMode.ServerSetting;
            // The IsEnable flags of this function limit come from the old Enable values via
            // ChengeBoolean, while the "...2" strings below are decided by the old IsEnable
            // booleans, which are separate source properties.
            objNewPara.CFunctionLimit limit = server.FunctionLimit;
            //機能制限が追加：202305
            limit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            limit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            limit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            limit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            limit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            limit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            //改善案件開発起因
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
            {
                limit.EnableCopy2 = "All";
            }
            else
            {
                limit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
            {
                limit.EnableScan2 = "All";
            }
            else
            {
                limit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                limit.EnablePrintSend2 = "All";
            }
            else
            {
                limit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                limit.EnableFaxSend2 = "All";
            }
            else
            {
                limit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
            {
                limit.EnablePrint2 = "All";
            }
            else
            {
                limit.EnablePrint2 = "Off";
            }
            objNewPara.CActiveDirectoryDomainInfo activeDirectoryDomainInfo = null;
            server.ServerType = source.AuthMode.ServerSetting.ServerType;
            server.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            server.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            server.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            server.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            server.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            server.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces whatever dest held, so the domains are rebuilt from source
            // rather than merged; an empty source list leaves the new list empty.
            server.ActiveDirectoryDomainInfoList = new objNewPara.CActiveDirectoryDomainInfoList();
            for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
            {
                // Reset on every pass so that ConvertList creates a new domain object for each
                // entry instead of overwriting the one just added to the list.
                activeDirectoryDomainInfo = null;
                server.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref activeDirectoryDomainInfo));
            }


            //認証サーバー設定リスト
            //'設定された認証サーバーの数
            int count = 1;
            int index = 0;
            // The server list is also recreated each time; count holds the number that the first
            // filler entry will use, and it stays 1 when no server entry is added.
            server.AuthenticationServerInfoList = new objNewPara.CAuthenticationServerInfoList();
            //認証種別
            if (strAuthType == "Server")
            {
                // Real entries are added only when AuthType is "Server". Any other type, or a
                // server type other than the three below, leaves count at 1, so the list becomes
                // 20 blank entries numbered "1" to "20".
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // Slot 1 is built from the server setting itself, and the Active Directory
                        // domains follow from slot 2 on.
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));

                        count = 2;
                        for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
                        {
                            // At most 19 domains are added, so slot 1 plus the domains fit into 20
                            // entries; with 25 domains only the first 19 are used and count ends
                            // at 21. Each domain entry keeps its own Index from source rather than
                            // its slot number.
                            if (i < 19)
                            {
                                server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                count += 1;
                            }
                        }
                        break;
                    // NDS and NTLM get a single entry in slot 1, so count 2 makes the fillers
                    // start at "2".
                    case "Nds":
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        count = 2;
                        break;
                    case "Ntlm":
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        count = 2;
                        break;
                }
            }
            // Blank entries carry only an Index, so the list always ends at slot 20. If count
            // reached 21 (19 domains), no filler is added, and the list holds 20 entries.
            if (count <= 20)
            {
                // Example: Active Directory with 3 domains ends with count 5, so the fillers get
                // Index "5" through "20" and the list holds 1 + 3 + 16 = 20 entries.
                for (i = count; i <= 20; i++)
                {
                    objNewPara.CAuthenticationServerInfo list = new objNewPara.CAuthenticationServerInfo();
                    list.Index = i.ToString();
                    server.AuthenticationServerInfoList.Add(list);
                }
            }


            //部門管理モード
            //追跡モード種別
            work.TrackMode.TrackType = source.TrackMode.TrackType;

            //パブリックユーザー設定
            objNewPara.CAuthUserSetting publicUserSetting = work.PublicUserSetting;
            // The public-user identity and password fields are copied unchanged, with no
            // conversion.
            publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            publicUserSetting.UserType = source.PublicUserSetting.UserType;
            publicUserSetting.Address = source.PublicUserSetting.Address;
            publicUserSetting.UserName = source.PublicUserSetting.UserName;
            publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            publicUserSetting.Password = source.PublicUserSetting.Password;
            publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            publicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            //使用機能制限
            objNewPara.CFunctionLimit pFunctionLimit = publicUserSetting.FunctionLimit;
            // As for the server, these IsEnable flags come from the old values via ChengeBoolean,
            // while the "...2" strings below depend on the old IsEnable booleans together with the
            // colour and black-and-white print settings.
            pFunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            pFunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            pFunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            pFunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            pFunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            pFunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            // Print, print-send and copy follow a three-way rule. Disabled gives "Off"; enabled
            // with colour print on gives "All"; enabled with only black-and-white on gives
            // "BlackOnly". Enabled with neither on assigns nothing, so dest keeps its earlier
            // value. The colour and black-and-white flags are read from source, not from the
            // values converted further down.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    pFunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    pFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                pFunctionLimit.EnablePrint2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    pFunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    pFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                pFunctionLimit.EnablePrintSend2 = "Off";
            }
            // Scan and fax send depend on colour send only: when enabled they become "All" if
            // colour send is on and "BlackOnly" otherwise, so once enabled they are never left
            // unset.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    pFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    pFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                pFunctionLimit.EnableScan2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                {
                    pFunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                {
                    pFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                pFunctionLimit.EnableCopy2 = "Off";
            }
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
            {
                if (source.PublicUserSetting.ColorSend.IsSend == true)
                {
                    pFunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    pFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                pFunctionLimit.EnableFaxSend2 = "Off";
            }
            //以上

            //トータルプリント回数制限
            objNewPara.CTotalPrint pTotalPrint = publicUserSetting.TotalPrint;
            // Limits are copied as they are; only the on/off and print flags go through
            // ChengeBoolean.
            pTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            pTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            //白黒印刷設定
            objNewPara.CBwPrint pBwPrint = publicUserSetting.BwPrint;
            pBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            pBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            pBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            //カラー印刷設定
            objNewPara.CColorPrint pColorPrint = publicUserSetting.ColorPrint;
            pColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            pColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            pColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            
            //カラー送信設定
            publicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The returned object is the same one left in dest.
            return dest;
        }

        /// <summary>
        /// Active Directoryドメイン情報の変換
        /// </summary>
        /// <param name="source">Active Directoryドメイン情報(管理情報)</param>
        /// <param name="dest">Active Directoryドメイン情報(ステータス情報)</param>
        /// <returns>Active Directoryドメイン情報(ステータス情報)</returns>
        public static objNewPara.CActiveDirectoryDomainInfo ConvertList(objOldPara.CActiveDirectoryDomainInfo source, ref objNewPara.CActiveDirectoryDomainInfo dest)
        {
            // Copies index, entry and domain name into dest, creating it when null. The new object
            // also reaches the caller through the ref, which is why ConvertItem resets its
            // variable to null before each call.
            if (dest == null)
            {
                dest = new objNewPara.CActiveDirectoryDomainInfo();
            }
            objNewPara.CActiveDirectoryDomainInfo work = dest;

            work.Index = source.Index;
            work.Entry = source.Entry;
            work.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// 【処理】
        /// 処理区分適用時用の認証サーバー設定リストの変換
        /// </summary>
        /// <param name="source">認証サーバー設定情報(管理情報)</param>
        /// <returns>認証サーバー設定リスト情報(ステータス情報)</returns>
        public static objNewPara.CAuthenticationServerInfo ConvertList(objOldPara.CServerSetting source)
        {
            // Builds the slot-1 server entry from the server type. Active Directory and NTLM get
            // Index "1", entry on and the domain as server name. NDS only gets entry off, leaving
            // Index and names unset here. Any other type returns the object with just its
            // defaults.
            objNewPara.CAuthenticationServerInfo work = new objNewPara.CAuthenticationServerInfo();

            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    work.Index = "1";
                    work.IsEntryInfo = true;
                    work.ServerName = source.ActiveDirectoryDomain;
                    work.ServerType = "ActiveDirectory";
                    work.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = work.EditFlag; SetEditFlag(ref refEditFlag); work.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    work.IsEntryInfo = false;
                    { var refEditFlag = work.EditFlag; SetEditFlag(ref refEditFlag); work.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    work.Index = "1";
                    work.IsEntryInfo = true;
                    work.ServerType = "Ntlm";
                    work.ServerName = source.NtlmDomain;
                    work.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = work.EditFlag; SetEditFlag(ref refEditFlag); work.EditFlag = refEditFlag; }
                    break;
            }
            return work;
        }
        /// <summary>
        /// 【処理】
        /// 処理区分適用時用の認証サーバー設定リストの変換
        /// </summary>
        /// <param name="source">Active Directoryドメイン情報(管理情報)</param>
        /// <returns>認証サーバー設定リスト情報(ステータス情報)</returns>
        public static objNewPara.CAuthenticationServerInfo ConvertList(objOldPara.CActiveDirectoryDomainInfo source)
        {
            // Turns one Active Directory domain into a server entry that keeps the source's own
            // Index. Entry becomes IsEntryInfo through Convert.ToBoolean, which throws for a value
            // it cannot convert.
            objNewPara.CAuthenticationServerInfo work = new objNewPara.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
            };
            // The domain name is stored both as ServerName and inside ActiveDirectoryInfo, which
            // must already exist on the new object.
            work.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            { var refEditFlag = work.EditFlag; SetEditFlag(ref refEditFlag); work.EditFlag = refEditFlag; }
            return work;
        }
        /// <summary>
        /// EEditFlag.Nonの場合はEEditFlag.Statusにする
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == CEnumDefine.EEditFlag.Registered)
            {
                enmEditFlag = CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
