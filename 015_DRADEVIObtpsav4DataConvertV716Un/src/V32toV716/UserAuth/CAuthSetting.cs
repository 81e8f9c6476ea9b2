/*
 * Converts a v32 user authentication setting into the v716 form by writing into the sub-objects
 * that dest already holds. ConvertItem is the entry point: it copies common mode, authentication
 * mode, the server setting with its function limits and domain lists, track mode and the public
 * user with its limits, in that order. The ConvertList overloads each turn one source piece into
 * one destination element. SetEditFlag adjusts the edit flag of every server entry those overloads
 * build. The authentication server list always ends up with exactly 20 entries: any real entries
 * come first, then blank ones numbered up to 20.
 */
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Common;
using System;
using System.Linq;
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;
using v71 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.UserAuth
{
    /// <summary>
    /// CAuthSetting オブジェクトの中身をコンバーする。
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// CAuthSetting オブジェクトを中をコンバーする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.CAuthSetting ConvertItem(v32.Device.UserAuth.CAuthSetting source, ref v71.Device.UserAuth.CAuthSetting dest)
        {
            // One index variable is shared by the domain copy loop, the server entry loop and the
            // padding loop, and each loop resets it.
            int intIndex = 0;
            // destがNULLの場合インスタンスを生成
            if (dest == null)
            {
                // A new dest is created only when the caller passes null; otherwise the caller's
                // object is updated in place and is also the return value.
                dest = new v71.Device.UserAuth.CAuthSetting();
            }

            // The source auth type is kept here because it later decides whether any real
            // authentication server entries are built at all.
            string authType;

            //////////////////////////////////////
            //CAuthSetting
            //////////////////////////////////////
            v71.Device.UserAuth.CAuthSetting authSetting = dest;
            //////////////////////////////////////
            //EditFlag
            //////////////////////////////////////
            authSetting.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //////////////////////////////////////
            //CommonMode
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CCommonMode commonMode = authSetting.CommonMode;
            // Every write below goes into an object that dest already exposes, such as CommonMode,
            // AuthMode or PublicUserSetting. A null sub-object on dest would throw
            // NullReferenceException at the first assignment to it.
            commonMode.LimitAction = source.CommonMode.LimitAction;
            // The source flags with "On" style names go through CCommon.ChengeBoolean, while
            // members such as IsEnableScanToUsb are copied directly.
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
            //////////////////////////////////////
            //AuthMode
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CAuthMode authMode = authSetting.AuthMode;
            // The same source value is saved in authType and also copied to the destination.
            authType = source.AuthMode.AuthType;
            authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
            //////////////////////////////////////
            //ServerSetting
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;
            // functionLimit first points at the server setting's limits; the public user section
            // later reassigns it to the public user's limits.
            v71.Device.UserAuth.Parameter.CFunctionLimit functionLimit = serverSetting.FunctionLimit;
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            // The first six limits go through ChengeBoolean, but IsEnableScanToUsb is assigned
            // directly from the source.
            functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            // For the server function limit, each "2" value is chosen from the matching source
            // IsEnable flag and can only be "All" or "Off", never "BlackOnly". That differs from
            // the public user mapping further down.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                functionLimit.EnableCopy2 = "All";
            }
            else
            {
                functionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                functionLimit.EnableScan2 = "All";
            }
            else
            {
                functionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                functionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                functionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                functionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                functionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                functionLimit.EnablePrint2 = "All";
            }
            else
            {
                functionLimit.EnablePrint2 = "Off";
            }
            // adomain is the ref target handed to ConvertList for each domain.
            v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo adomain = null;

            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // The domain list is replaced rather than appended to, so any entries dest held before
            // are discarded.
            serverSetting.ActiveDirectoryDomainInfoList = new v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // The value is the last valid index. An empty source list gives -1, so the loop body
            // never runs.
            int intADomainCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
            for (intIndex = 0; intIndex <= intADomainCnt; intIndex++)
            {
                // Resetting to null makes ConvertList create a fresh object for each domain.
                // Otherwise ConvertList would reuse the previous one, and every list slot would
                // reference the same object holding the last domain.
                adomain = null;
                serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex], ref adomain));
            }
            // 使用追加する
            int intSeqNum = 1;
            // intSeqNum is the slot number at which blank padding starts. It stays 1 when no real
            // entries are added, and the padding then fills all 20 slots.
            serverSetting.AuthenticationServerInfoList = new v71.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            // Only the "Server" auth type produces real server entries. A ServerType other than
            // the three cases listed adds nothing, and the list becomes 20 blank entries.
            if (authType == "Server")
            {
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // AD登録およびドメイン登録 
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        // Slot 1 now holds the server entry built from the server setting, so
                        // domain entries and padding start at slot 2.
                        intSeqNum = 2;
                        intADomainCnt = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
                        for (intIndex = 0; intIndex <= intADomainCnt; intIndex++)
                        {
                            // At most 19 domains are added, so the server entry plus domains never
                            // exceed 20. With 25 domains, indices 0 to 18 are added, intSeqNum
                            // reaches 21, and no padding follows.
                            if (intIndex >= 19)
                            {
                                break;
                            }
                            // Each domain entry takes its Index from the source domain itself;
                            // intSeqNum only counts how many slots are used.
                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intIndex]));
                            intSeqNum++;
                        }
                        break;
                    // The Nds entry built by ConvertList is marked as not registered, but it still
                    // occupies slot 1, so padding starts at 2.
                    case "Nds":
                        // NDSは登録しない
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intSeqNum = 2;
                        break;
                    case "Ntlm":
                        // NTLMは登録する
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        intSeqNum = 2;
                        break;
                }
            }
            // The check fails only when intSeqNum is 21, which happens when 19 domains were added.
            // Example: ActiveDirectory with 3 domains gives 1 server entry, 3 domain entries and
            // intSeqNum 5, so slots 5 to 20 add 16 blanks for 20 entries in total.
            if (intSeqNum <= 20)
            {
                for (intIndex = intSeqNum; intIndex <= 20; intIndex++)
                {
                    v71.Device.UserAuth.Parameter.CAuthenticationServerInfo obj = new v71.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    // A blank entry carries only its slot number as a string, for example "7";
                    // every other member keeps its constructor default.
                    obj.Index = intIndex.ToString();
                    serverSetting.AuthenticationServerInfoList.Add(obj);
                }
            }

            //////////////////////////////////////
            //TrackSetting
            //////////////////////////////////////
            authSetting.TrackMode.TrackType = source.TrackMode.TrackType;
            //////////////////////////////////////
            //PublicUserSetting
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CAuthUserSetting pUserSetting = authSetting.PublicUserSetting;
            // The public user fields, including the password, are copied unchanged.
            pUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            pUserSetting.UserType = source.PublicUserSetting.UserType;
            pUserSetting.Address = source.PublicUserSetting.Address;
            pUserSetting.UserName = source.PublicUserSetting.UserName;
            pUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            pUserSetting.Password = source.PublicUserSetting.Password;
            pUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            pUserSetting.TrackID = source.PublicUserSetting.TrackID;
            pUserSetting.TrackName = source.PublicUserSetting.TrackName;
            //////////////////////////////////////
            //FunctionLimit
            //////////////////////////////////////
            functionLimit = pUserSetting.FunctionLimit;
            // The simple flags come from the source's "Enable" members via ChengeBoolean. The "2"
            // values below are derived from the separate IsEnable members together with the color
            // and black-and-white print or send flags.
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            functionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            //プリント
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    functionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    functionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnablePrint2 = "Off";
            }
            //印刷送信
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    functionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    functionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnablePrintSend2 = "Off";
            }
            //読取
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    functionLimit.EnableScan2 = "All";
                }
                else
                {
                    functionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableScan2 = "Off";
            }
            //コピー
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    functionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    functionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableCopy2 = "Off";
            }
            //ファクス送信
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    functionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    functionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                functionLimit.EnableFaxSend2 = "Off";
            }

            //////////////////////////////////////
            //トータルプリント制限
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CTotalPrint totalPrint = pUserSetting.TotalPrint;
            // The limit sections below are read after the "2" values are set. Those values were
            // decided from the source's IsPrint and IsSend members, while the destination IsPrint
            // and IsSend values here come from the source's Print and Send members.
            totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            //////////////////////////////////////
            //白黒制限
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CBwPrint bwPrint = pUserSetting.BwPrint;
            bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            //////////////////////////////////////
            //カラー制限
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CColorPrint colorPrint = pUserSetting.ColorPrint;
            colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            //////////////////////////////////////
            //ファクス送信カラー制限
            //////////////////////////////////////
            v71.Device.UserAuth.Parameter.CColorSend colorSendq = pUserSetting.ColorSend;
            colorSendq.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // The returned object is the same object that the ref parameter now holds.
            return dest;
        }

        /// <summary>
        /// ドメイン情報をコンパートする。
        /// </summary>
        /// <param name="source">入力引数、変換元のオブジェクト</param>
        /// <param name="dest">出力引数、変換先のオブジェクト</param>
        /// <returns>変換先のオブジェクト</returns>
        public static v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // A non-null dest is overwritten in place. This is why ConvertItem resets its variable
            // to null before each call.
            if (dest == null)
            {
                dest = new v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }
            v71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo adomain = dest;
            adomain.Index = source.Index;
            adomain.Entry = source.Entry;
            adomain.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

        /// <summary>
        /// Builds the first authentication server entry from the server setting. An unmatched
        /// ServerType returns a default object and leaves its edit flag untouched.
        /// </summary>
        public static v71.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v32.Device.UserAuth.Parameter.CServerSetting source)
        {
            v71.Device.UserAuth.Parameter.CAuthenticationServerInfo obj = new v71.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            v71.Device.UserAuth.Parameter.CAuthenticationServerInfo assi = obj;
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    // The ActiveDirectory entry is fixed at slot "1", is marked as registered and
                    // uses the domain as both server name and AD domain; its edit flag then passes
                    // through SetEditFlag.
                    assi.Index = "1";
                    assi.IsEntryInfo = true;
                    assi.ServerName = source.ActiveDirectoryDomain;
                    assi.ServerType = "ActiveDirectory";
                    assi.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

                    { var refEditFlag = assi.EditFlag; SetEditFlag(ref refEditFlag); assi.EditFlag = refEditFlag; }
                    break;
                // The Nds entry gets no Index or server name here, only IsEntryInfo false and the
                // edit flag adjustment.
                case "Nds":
                    // NDSは登録しない
                    assi.IsEntryInfo = false;

                    { var refEditFlag = assi.EditFlag; SetEditFlag(ref refEditFlag); assi.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    // The Ntlm entry mirrors the ActiveDirectory case but takes its name from
                    // NtlmDomain.
                    assi.Index = "1";
                    assi.IsEntryInfo = true;
                    assi.ServerType = "Ntlm";
                    assi.ServerName = source.NtlmDomain;
                    assi.NtlmInfo.NtlmDomain = source.NtlmDomain;

                    { var refEditFlag = assi.EditFlag; SetEditFlag(ref refEditFlag); assi.EditFlag = refEditFlag; }
                    break;
            }
            return obj;
        }
        /// <summary>
        /// Builds one AD domain entry for the authentication server list, keeping the source
        /// domain's own Index.
        /// </summary>
        public static v71.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The nested ActiveDirectoryInfo initializer sets a member on the object that the new
            // entry already holds; it does not create a new ActiveDirectoryInfo.
            v71.Device.UserAuth.Parameter.CAuthenticationServerInfo obj = new v71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                    {
                        ActiveDirectoryDomain = source.ActiveDirectoryDomain,
                    }
            };
            { var refEditFlag = obj.EditFlag; SetEditFlag(ref refEditFlag); obj.EditFlag = refEditFlag; }
            // Before returning, the entry's edit flag has passed through SetEditFlag, just as in
            // the server setting overload.
            return obj;
        }
        /// <summary>
        /// Turns Deleted into Appended and leaves every other flag as it is. Callers copy the
        /// EditFlag property into a local first, because C# cannot pass a property by ref.
        /// </summary>
        private static void SetEditFlag(ref v71.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if (enmEditFlag == v71.Device.Common.CEnumDefine.EEditFlag.Deleted)
            {
                enmEditFlag = v71.Device.Common.CEnumDefine.EEditFlag.Appended;
            }
        }
    }
}
