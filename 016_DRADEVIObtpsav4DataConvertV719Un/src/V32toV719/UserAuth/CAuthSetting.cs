/*
 * Converts a version 3.2 user-authentication setting (v01) into the version 7.19 form (v02).
 * ConvertItem copies the common mode, authentication mode, server setting, track mode and
 * public-user setting field by field into the nested objects of the destination. Along the way it
 * turns the older string-style flags into booleans through CCommon.ChengeBoolean and derives the
 * newer "All"/"BlackOnly"/"Off" function-limit strings from the older booleans. The ConvertList
 * overloads that return CAuthenticationServerInfo build the authentication server list: one entry
 * for the primary server, one per Active Directory domain, then numbered blank entries, so the
 * list always ends with 20 items.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using v01 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using v01Paeameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using v02 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using v02Paeameter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using v02Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.UserAuth
{
    /// <summary>
    /// 認証設定変換
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// アイテムコンバート
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換後（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02.CAuthSetting ConvertItem(v01.CAuthSetting source, ref v02.CAuthSetting dest)
        {
            // A null dest gets a new v02.CAuthSetting, and that same object is both written back
            // through ref and returned. Every nested object used below (CommonMode, AuthMode,
            // ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its parts) is read
            // from dest as it stands, so a dest passed in by the caller must already hold non-null
            // nested objects.
            if (dest == null)
                dest = new v02.CAuthSetting();
            v02.CAuthSetting objDest = dest;
            string auth = "";

            // The edit flag is translated between the two enum families through
            // CCommon.GetEditFlag rather than copied directly.
            objDest.EditFlag = UnityToUnity.V32toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            v02Paeameter.CCommonMode commonMode = objDest.CommonMode;
            commonMode.LimitAction = source.CommonMode.LimitAction;
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            v02Paeameter.CAuthMode authMode = objDest.AuthMode;
            // AuthType is kept in auth because it decides further down whether any real
            // authentication server entries are built.
            auth = authMode.AuthType = source.AuthMode.AuthType;
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //認証設定
            v02Paeameter.CServerSetting serverSetting = authMode.ServerSetting;

            //機能制限
            v02Paeameter.CFunctionLimit functionLimit = serverSetting.FunctionLimit;
            // The IsEnable* booleans come from the older string-style fields through
            // ChengeBoolean, while the *2 strings below come from the older boolean IsEnable*
            // fields, so the two sets are taken from different source members.
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            functionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;

            // In server mode each function is only on or off. A true source flag gives "All" and
            // false gives "Off"; there is no "BlackOnly" case here.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                functionLimit.EnableCopy2 = "All";
            else
                functionLimit.EnableCopy2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                functionLimit.EnableScan2 = "All";
            else
                functionLimit.EnableScan2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                functionLimit.EnablePrintSend2 = "All";
            else
                functionLimit.EnablePrintSend2 = "Off";

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                functionLimit.EnableFaxSend2 = "All";
            else
                functionLimit.EnableFaxSend2 = "Off";


            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                functionLimit.EnablePrint2 = "All";
            else
                functionLimit.EnablePrint2 = "Off";


            v02Paeameter.CActiveDirectoryDomainInfo dest2 = null;
            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

            //ActiveDirectoryドメイン情報
            serverSetting.ActiveDirectoryDomainInfoList = new v02Paeameter.CActiveDirectoryDomainInfoList();

            // The domain list in dest was just replaced, not appended to, so any domains it held
            // are dropped. Every source domain is copied here, with no limit on their number.
            int i = 0;
            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                // Resetting to null before every call makes ConvertList allocate a new item.
                // Otherwise ref would hand back the previous item, and the same object would be
                // refilled and added again.
                dest2 = null;
                serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref dest2));
            }

            //認証サーバー情報
            int intServerIndex = 1;
            // A new list replaces any server entries in dest. intServerIndex holds the number of
            // the first blank entry. It stays 1 when nothing below adds a real entry, for example
            // when auth is not "Server" or the server type is none of the three handled.
            serverSetting.AuthenticationServerInfoList = new v02Paeameter.CAuthenticationServerInfoList();
            switch (auth)
            {
                case "Server":
                    switch (source.AuthMode.ServerSetting.ServerType)
                    {
                        // Active Directory gets the primary entry followed by one entry per
                        // domain, but only for the first 19 domains, so with the primary the list
                        // holds at most 20 real entries. Each added domain moves intServerIndex on
                        // by one; for example, 3 domains give 1 + 3 entries and leave
                        // intServerIndex at 5.
                        case "ActiveDirectory":
                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intServerIndex = 2;
                            for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                            {
                                if (i < 19)
                                {
                                    serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                                    intServerIndex += 1;
                                }
                            }
                            break;
                        // Nds and Ntlm each add just the primary entry, so blank entries start at
                        // number 2.
                        case "Nds":
                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intServerIndex = 2;
                            break;
                        case "Ntlm":
                            serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intServerIndex = 2;
                            break;
                    }
                    break;
            }

            // Pads the list with blank entries numbered intServerIndex through 20, which always
            // brings it to 20 items. The 3-domain case adds blanks 5 to 20 (16 items), and with no
            // real entries blanks 1 to 20 are added. With 19 or more domains, intServerIndex
            // reaches 21 and the padding is skipped.
            if (intServerIndex <= 20)
            {
                for (i = intServerIndex; i <= 20; i++)
                {
                    v02Paeameter.CAuthenticationServerInfo dest3 = new v02Paeameter.CAuthenticationServerInfo();
                    // Blank entries carry only a positional Index, while domain entries keep the
                    // Index taken from their source.
                    dest3.Index = i.ToString();
                    serverSetting.AuthenticationServerInfoList.Add(dest3);
                }
            }

            // Only TrackType is carried over for the track mode.
            objDest.TrackMode.TrackType = source.TrackMode.TrackType;

            v02Paeameter.CAuthUserSetting publicUserSetting = objDest.PublicUserSetting;
            publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            publicUserSetting.UserType = source.PublicUserSetting.UserType;
            publicUserSetting.Address = source.PublicUserSetting.Address;
            publicUserSetting.UserName = source.PublicUserSetting.UserName;
            publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            publicUserSetting.Password = source.PublicUserSetting.Password;
            publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            publicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            //機能制限
            functionLimit = publicUserSetting.FunctionLimit;
            functionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            functionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            functionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            functionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            functionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            functionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);

            functionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

            // For the public user, print, print-send and copy take colour from ColorPrint.IsPrint
            // and black-and-white from BwPrint.IsPrint. Colour on gives "All" and only
            // black-and-white on gives "BlackOnly". When the function is enabled but neither is
            // on, the *2 string is not assigned and keeps whatever dest already held.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                    functionLimit.EnablePrint2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                    functionLimit.EnablePrint2 = "BlackOnly";
            }
            else
                functionLimit.EnablePrint2 = "Off";

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                    functionLimit.EnablePrintSend2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                    functionLimit.EnablePrintSend2 = "BlackOnly";
            }
            else
                functionLimit.EnablePrintSend2 = "Off";

            // Scan and fax send look only at ColorSend.IsSend. An enabled function with colour
            // sending gives "All" and without it "BlackOnly", whatever BwPrint says.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                    functionLimit.EnableScan2 = "All";
                else
                    functionLimit.EnableScan2 = "BlackOnly";
            }
            else
                functionLimit.EnableScan2 = "Off";

            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                    functionLimit.EnableCopy2 = "All";
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                    functionLimit.EnableCopy2 = "BlackOnly";
            }
            else
                functionLimit.EnableCopy2 = "Off";

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                    functionLimit.EnableFaxSend2 = "All";
                else
                    functionLimit.EnableFaxSend2 = "BlackOnly";
            }
            else
                functionLimit.EnableFaxSend2 = "Off";

            //トータルプリント
            v02Paeameter.CTotalPrint publicUserTotalPrint = publicUserSetting.TotalPrint;
            // Limit values are copied as they are; only the LimitOn, Print and Send flags go
            // through ChengeBoolean.
            publicUserTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            publicUserTotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            //モノクロプリント
            v02Paeameter.CBwPrint publicUserBwPrint = publicUserSetting.BwPrint;
            publicUserBwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            publicUserBwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            publicUserBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            //カラープリント
            v02Paeameter.CColorPrint publicUserColorPrint = publicUserSetting.ColorPrint;
            publicUserColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            publicUserColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            publicUserColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            //カラー送信
            v02Paeameter.CColorSend ColorSend = publicUserSetting.ColorSend;
            ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            return dest;
        }

        /// <summary>
        /// アイテムコンバート
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換後（null:自動作成）</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CActiveDirectoryDomainInfo ConvertList(v01Paeameter.CActiveDirectoryDomainInfo source, ref v02Paeameter.CActiveDirectoryDomainInfo dest)
        {
            // Fills the supplied dest, or a new item when it is null, and returns that same
            // object. Index, Entry and the domain name are copied unchanged.
            if (dest == null)
                dest = new v02Paeameter.CActiveDirectoryDomainInfo();
            v02Paeameter.CActiveDirectoryDomainInfo objDest = dest;
            objDest.Index = source.Index;
            objDest.Entry = source.Entry;
            objDest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            return dest;
        }

        /// <summary>
        /// アイテムコンバート
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CAuthenticationServerInfo ConvertList(v01Paeameter.CServerSetting source)
        {
            // Builds the primary authentication server entry, whose content depends on ServerType.
            // Active Directory and Ntlm entries get Index "1", a ServerName set to the domain and
            // the matching domain info. An Nds entry is only marked IsEntryInfo false, and any
            // other type returns the entry as constructed.
            v02Paeameter.CAuthenticationServerInfo objDest = new v02Paeameter.CAuthenticationServerInfo();

            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    objDest.Index = "1";
                    objDest.IsEntryInfo = true;
                    objDest.ServerName = source.ActiveDirectoryDomain;
                    objDest.ServerType = "ActiveDirectory";
                    objDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    objDest.IsEntryInfo = false;
                    { var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    objDest.Index = "1";
                    objDest.IsEntryInfo = true;
                    objDest.ServerType = "Ntlm";
                    objDest.ServerName = source.NtlmDomain;
                    objDest.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = objDest.EditFlag; SetEditFlag(ref refEditFlag); objDest.EditFlag = refEditFlag; }
                    break;
            }

            return objDest;
        }

        /// <summary>
        /// アイテムコンバート
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>変換後</returns>
        public static v02Paeameter.CAuthenticationServerInfo ConvertList(v01Paeameter.CActiveDirectoryDomainInfo source)
        {
            // Builds one Active Directory server entry from a domain entry, and Entry goes through
            // Convert.ToBoolean, so it must be a value that conversion accepts. The nested
            // initializer sets ActiveDirectoryDomain on the ActiveDirectoryInfo object the new
            // entry already holds, instead of assigning a new object.
            v02Paeameter.CAuthenticationServerInfo objDest = new v02Paeameter.CAuthenticationServerInfo()
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo =
                {
                    ActiveDirectoryDomain = source.ActiveDirectoryDomain,
                },
            };
            { var refEditFlag = objDest.EditFlag; SetEditFlag( ref refEditFlag); objDest.EditFlag = refEditFlag; }

            return objDest;
        }

        /// <summary>
        /// 編集フラグ変換
        /// </summary>
        /// <param name="enmEditFlag"></param>
        private static void SetEditFlag(ref v02Common.CEnumDefine.EEditFlag enmEditFlag)
        {
            if(enmEditFlag == v02Common.CEnumDefine.EEditFlag.Modified)
                enmEditFlag = v02Common.CEnumDefine.EEditFlag.Modified;
        }
    }
}
