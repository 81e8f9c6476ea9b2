/*
 * Converts a user authentication settings object from the V322 data model into the V722 model,
 * filling a target the caller passes in or a new one. ConvertItem walks the source section by
 * section. It turns flag fields into booleans through CCommon and derives the new per-function
 * mode strings from the source booleans. It calls the ConvertList overloads to rebuild the domain
 * list and to build a list of exactly 20 authentication server entries, and SetEditFlag turns
 * Deleted into Registered on each real server entry. All members are static and share no state.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Common;
using DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using DataObjectV722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.UserAuth
{
    /// <summary>
    /// ユーザー認証クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 項目毎の変換
        /// </summary>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV322.Device.UserAuth.CAuthSetting source, ref DataObjectV722.Device.UserAuth.CAuthSetting dest)
        {
            // i is reused as the loop counter for the domain copy, the Active Directory server
            // entries and the blank padding entries.
            int i = 0;
            string authType;

            // 出力バッファが未定義の場合は作成する
            if (dest == null)
                dest = new DataObjectV722.Device.UserAuth.CAuthSetting();

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 基本設定
            DataObjectV722.Device.UserAuth.Parameter.CCommonMode commonMode = dest.CommonMode;
            // LimitAction is copied as is, while the two flag fields go through
            // CCommon.ChengeBoolean into the V722 Is-prefixed booleans.
            commonMode.LimitAction = source.CommonMode.LimitAction;
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            // 認証方法
            DataObjectV722.Device.UserAuth.Parameter.CAuthMode authMode = dest.AuthMode;
            // Kept in authType because the server list step below checks it, and only "Server"
            // produces real server entries.
            authType = source.AuthMode.AuthType;
            authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            // サーバー設定
            DataObjectV722.Device.UserAuth.Parameter.CServerSetting serverSetting = authMode.ServerSetting;

            // 機能制限
            DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit functionLimit = serverSetting.FunctionLimit;
            // The six Enable fields of the server-side limits are converted with ChengeBoolean,
            // while the USB scan and manual address flags are copied without conversion.
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            functionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            // The server-side mode strings take only two values, "All" when the source's
            // Is-prefixed flag is true and "Off" otherwise. Colour settings play no part here,
            // unlike in the public user block below.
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


            // Declared outside the loop so it can be reset to null on every pass.
            DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo activeDirectoryDomainInfo = null;

            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            // ドメイン
            serverSetting.ActiveDirectoryDomainInfoList = new DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
            // The domain list is rebuilt from scratch, with one V722 entry per source entry in the
            // same order, so an empty source list gives an empty list.
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // Without this reset, the ref argument would still hold the previous pass's
                // object. ConvertList would then overwrite it and add the same instance again,
                // leaving every slot pointing at one object that holds the last domain.
                activeDirectoryDomainInfo = null;
                serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref activeDirectoryDomainInfo));
            }

            // 管理設定>認証サーバー情報設定
            int cntIndex = 1;
            // The list is always rebuilt and, after padding, always ends with 20 entries. cntIndex
            // is the Index the first padding entry will get.
            serverSetting.AuthenticationServerInfoList = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
            if (authType == "Server")
            {
                // Any ServerType other than these three adds nothing and leaves cntIndex at 1, so
                // the list becomes 20 blanks, just as when authType is not "Server".
                switch (source.AuthMode.ServerSetting.ServerType)
                {
                    case "ActiveDirectory":
                        // The first entry comes from the server-level setting and carries Index
                        // "1".
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        cntIndex = 2;
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // At most 19 domain entries fit after the server-level entry. For
                            // example, with 25 domains, domains 0 to 18 are added and the rest are
                            // dropped, giving 20 entries. These entries keep the Index of their
                            // source domain, while cntIndex only counts how many were added.
                            if (i < 19)
                            {
                                serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                cntIndex += 1;
                            }
                        }
                        break;
                    case "Nds":
                        // The Nds entry is given no Index and has IsEntryInfo false, but it still
                        // takes the first slot, so padding starts at 2.
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        cntIndex = 2;
                        break;
                    case "Ntlm":
                        // The Ntlm entry takes slot 1 with its NTLM domain as server name, so
                        // padding starts at 2.
                        serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                        cntIndex = 2;
                        break;
                }
            }

            // Pads the server list with blank entries numbered from cntIndex up to 20. With no
            // server entries, cntIndex is 1 and 20 blanks are added. With ActiveDirectory and 3
            // domains, cntIndex is 5, so 16 blanks (5 to 20) follow the 4 real entries, giving 20.
            // With 19 or more domains, cntIndex is 21 and nothing is added. With exactly 18
            // domains, cntIndex is 20 and one blank is added, giving 20.
            if (cntIndex <= 20)
            {
                for (i = cntIndex; i <= 20; i++)
                {
                    // Each blank entry is a fresh default object with only its Index set, as text.
                    DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo authenticationServerInfo = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
                    authenticationServerInfo.Index = i.ToString();
                    serverSetting.AuthenticationServerInfoList.Add(authenticationServerInfo);
                }
            }


            // トラッキング方法
            dest.TrackMode.TrackType = source.TrackMode.TrackType;

            // パブリックユーザー情報
            DataObjectV722.Device.UserAuth.Parameter.CAuthUserSetting publicUserSetting = dest.PublicUserSetting;
            // Public user fields are copied as is, except the limit and print or send flags, which
            // go through ChengeBoolean.
            publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            publicUserSetting.UserType = source.PublicUserSetting.UserType;
            publicUserSetting.Address = source.PublicUserSetting.Address;
            publicUserSetting.UserName = source.PublicUserSetting.UserName;
            publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            publicUserSetting.Password = source.PublicUserSetting.Password;
            publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
            DataObjectV722.Device.UserAuth.Parameter.CTotalPrint totalPrint = publicUserSetting.TotalPrint;
            totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
            DataObjectV722.Device.UserAuth.Parameter.CBwPrint BwPrint = publicUserSetting.BwPrint;
            BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
            DataObjectV722.Device.UserAuth.Parameter.CColorPrint ColorPrint = publicUserSetting.ColorPrint;
            ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
            publicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
            // functionLimit is reassigned here, so from now on it refers to the public user's
            // limits and no longer to the server-side ones filled above.
            functionLimit = publicUserSetting.FunctionLimit;
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            functionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            functionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            // For the public user, the print mode depends on colour rights. It is "All" if the
            // source's ColorPrint.IsPrint is true, or "BlackOnly" if only BwPrint.IsPrint is true.
            // If the function is enabled but neither flag is true, no branch runs and EnablePrint2
            // keeps whatever value dest already had. For example, IsEnablePrint true,
            // ColorPrint.IsPrint false and BwPrint.IsPrint true give "BlackOnly".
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

            // Print-send uses the same rule as print, with the same colour and black-and-white
            // print flags and the same unchanged case.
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

            // Scan depends on ColorSend.IsSend instead and has no unchanged case: when enabled, it
            // is "All" with colour sending and "BlackOnly" without it.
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

            // Copy follows the print rule, so the copy mode is bound to the print flags and not to
            // a separate copy colour setting.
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

            // Fax sending follows the scan rule, based on ColorSend.IsSend.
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


            // The returned object is the same one held in dest, so callers can use either the
            // return value or the ref argument.
            return dest;
        }

        /// <summary>
        /// 一覧毎の変換
        /// </summary>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // 出力バッファが未定義の場合は作成する
            if (dest == null)
            {
                // A dest passed in by the caller is filled in place. Only a null one is replaced
                // by a new object, which the caller then sees through the ref.
                dest = new DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
            }

            DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo item = dest;
            // Index, Entry and the domain name are assigned directly. The server list overload
            // below turns Entry into a boolean instead.
            item.Index = source.Index;
            item.Entry = source.Entry;
            item.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// 一覧毎の変換
        /// </summary>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CServerSetting source)
        {
            // Builds the server-level entry that takes the first slot of the server list. item is
            // only a second name for v722Item.
            var v722Item = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo();
            var item = v722Item;
            // An unrecognised ServerType matches no case, so the new entry comes back untouched
            // and its edit flag never reaches SetEditFlag.
            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    item.Index = "1";
                    item.IsEntryInfo = true;
                    item.ServerName = source.ActiveDirectoryDomain;
                    item.ServerType = "ActiveDirectory";
                    // Writes into the ActiveDirectoryInfo object the new entry already holds. On
                    // the next line, EditFlag is copied to a local because C# cannot pass a
                    // property by ref, SetEditFlag changes the local, and the result is written
                    // back.
                    item.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    // Nds entries get only IsEntryInfo false, and Index, ServerType and ServerName
                    // are not set here.
                    item.IsEntryInfo = false;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    // Same as ActiveDirectory, except that the NTLM domain serves as the server
                    // name and goes into NtlmInfo.
                    item.Index = "1";
                    item.IsEntryInfo = true;
                    item.ServerType = "Ntlm";
                    item.ServerName = source.NtlmDomain;
                    item.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = item.EditFlag; SetEditFlag(ref refEditFlag); item.EditFlag = refEditFlag; }
                    break;
            }

            return v722Item;
        }

        /// <summary>
        /// 一覧毎の変換
        /// </summary>
        /// <returns>変換後</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Turns one domain into an ActiveDirectory server entry that keeps the domain's own
            // Index. The nested ActiveDirectoryInfo = { ... } initializer sets the property on the
            // object the new entry already holds and does not assign a new one, so that object
            // must exist after construction.
            var v722Item = new DataObjectV722.Device.UserAuth.Parameter.CAuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
            {
                ActiveDirectoryDomain = source.ActiveDirectoryDomain
            }
            };
            { var refEditFlag = v722Item.EditFlag; SetEditFlag(ref refEditFlag); v722Item.EditFlag = refEditFlag; }
            // The edit flag has already passed through SetEditFlag, so a Deleted flag comes back
            // as Registered.
            return v722Item;
        }

        /// <summary>
        /// Turns Deleted into Registered and leaves every other edit flag as it is.
        /// </summary>
        private static void SetEditFlag(ref DataObjectV722.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            // The parameter is by ref, so the change reaches only the caller's local, and each
            // caller then writes that local back to EditFlag.
            if (enmEditFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Deleted)
            {
                enmEditFlag = DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered;
            }
        }
    }
}
