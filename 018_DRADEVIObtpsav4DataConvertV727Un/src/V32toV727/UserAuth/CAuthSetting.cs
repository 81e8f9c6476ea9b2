/*
 * Converts a V3.2 user authentication setting into the V7.27 model and fills a destination that is
 * either passed in or newly created. ConvertItem walks the source in order: common mode, auth
 * mode, the user server setting with its function limits and domain list, the authentication
 * server list, track mode and the shared user. It calls the ConvertList overloads for each domain
 * and each server entry. The overloads that build server entries pass them through SetEditFlag, so
 * an Appended flag on those entries becomes Modified. Nested V7.27 objects are taken from the
 * destination and written field by field, so they must already exist before the call.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

using V32AuthenticationDevice = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting;
using V32ServerSetting = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting;
using V32ActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo;

using V727AuthenticationDevice = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting;
using V727CommonMode = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CCommonMode;
using V727AuthMode = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthMode;
using V727ServerSetting = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CServerSetting;
using V727ActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo;
using V727ActiveDirectoryDomainInfoList = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList;
using V727AuthenticationServerInfo = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfo;
using V727AuthenticationServerInfoList = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthenticationServerInfoList;
using V727FunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit;
using V727AuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting;
using V727TotalPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint;
using V727BwPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint;
using V727ColorPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint;
using V727EditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.UserAuth
{
    /// <summary>
    /// Holds only static methods and no fields, so each call depends only on its arguments.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Returns dest, and creates it when the caller passes null so the ref argument also
        /// receives the new object. The domain list and the authentication server list are replaced
        /// with new lists, dropping anything dest held before. CommonMode, AuthMode, ServerSetting,
        /// PublicUserSetting and the other nested objects are reused and overwritten, and any field
        /// not assigned here keeps its earlier value. source and its nested parts are dereferenced
        /// with no null checks.
        /// </summary>
        public static V727AuthenticationDevice ConvertItem(V32AuthenticationDevice source, ref V727AuthenticationDevice dest)
        {
            int idx = 0;
            // Keeps the source AuthType for the server list switch further down, where only
            // "Server" adds real entries.
            string strAuthType;

            if (dest == null)
            {
                dest = new V727AuthenticationDevice();
            }

            V727AuthenticationDevice resultCol = dest;
            // The source flag is a V3.2 value, so it goes through the shared CCommon mapping
            // before it is stored as a V7.27 flag.
            resultCol.EditFlag = V32toV727.Common.CCommon.GetEditFlag(source.EditFlag);
            V727CommonMode V727CommonModeData = resultCol.CommonMode;
            V727CommonModeData.LimitAction = source.CommonMode.LimitAction;
            // Each Is-prefixed V7.27 property here is filled through ChengeBoolean from the V3.2
            // field of the same name without the prefix.
            V727CommonModeData.IsNoAuthPrintOn = V32toV727.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
            V727CommonModeData.IsNoAuthPullScanOn = V32toV727.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);

            V727AuthMode result1 = resultCol.AuthMode;
            strAuthType = source.AuthMode.AuthType;
            result1.AuthType = source.AuthMode.AuthType;
            result1.IsListOn = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
            result1.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            result1.IsPublicUser = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
            result1.IsBoxAdmin = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

            //ユーザーサーバ設定
            V727ServerSetting resultds1 = result1.ServerSetting;

            // The server function limit is filled in two forms: the Is* flags come from the V3.2
            // fields without the prefix via ChengeBoolean, while the string fields ending in 2
            // further down come straight from the V3.2 Is* properties. Scan-to-USB has only one
            // form and is copied as it is.
            V727FunctionLimit resultdsflimt = resultds1.FunctionLimit;
            resultdsflimt.IsEnablePrint = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
            resultdsflimt.IsEnableScan = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
            resultdsflimt.IsEnableFaxSend = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
            resultdsflimt.IsEnableCopy = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
            resultdsflimt.IsEnablePrintSend = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
            resultdsflimt.IsEnableBox = V32toV727.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
            resultdsflimt.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb; // 追加

            // Server-level limits map only to "All" or "Off"; no colour check is made here, so
            // unlike the shared user these fields never become "BlackOnly".
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                resultdsflimt.EnableCopy2 = "All";
            } else {
                resultdsflimt.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                resultdsflimt.EnableScan2 = "All";
            } else {
                resultdsflimt.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                resultdsflimt.EnablePrintSend2 = "All";
            } else {
                resultdsflimt.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                resultdsflimt.EnableFaxSend2 = "All";
            } else {
                resultdsflimt.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                resultdsflimt.EnablePrint2 = "All";
            } else {
                resultdsflimt.EnablePrint2 = "Off";
            }

            // Serves as the ref slot for the domain ConvertList call and is reset to null on every
            // pass of the loop.
            V727ActiveDirectoryDomainInfo resultdsActiveDirectoryDomainInfo = null;
            resultds1.ServerType = source.AuthMode.ServerSetting.ServerType;
            resultds1.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            resultds1.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            resultds1.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            resultds1.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            resultds1.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            resultds1.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A fresh list means domains from an earlier conversion into the same dest are not
            // kept.
            resultds1.ActiveDirectoryDomainInfoList = new V727ActiveDirectoryDomainInfoList();

            for (idx = 0; idx <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; idx++)
            {
                // Resetting to null makes ConvertList create a new object for this domain; if the
                // value from the previous pass were kept, ConvertList would overwrite that same
                // object and the list would hold one instance several times.
                resultdsActiveDirectoryDomainInfo = null;
                resultds1.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[idx], ref resultdsActiveDirectoryDomainInfo));
            }

            //0623 認証サーバ情報を追加
            int intAuthSerCount = 1;
            // intAuthSerCount is the Index the padding starts from: it stays 1 when no entry is
            // built and is otherwise one more than the number of entries added. Every path through
            // the switch and the padding ends with exactly 20 entries in this list.
            resultds1.AuthenticationServerInfoList = new V727AuthenticationServerInfoList();
            // Real entries are added only when AuthType is "Server" and ServerType is
            // ActiveDirectory, Nds or Ntlm. Any other combination builds nothing, and the padding
            // loop then adds 20 empty entries with Index "1" to "20".
            switch (strAuthType)
            {
                case "Server":
                    switch (source.AuthMode.ServerSetting.ServerType)
                    {
                        case "ActiveDirectory":
                            // The primary Active Directory entry goes first with Index "1", and
                            // the domains follow it.
                            resultds1.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intAuthSerCount = 2;
                            for (idx = 0; idx <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; idx++)
                            {
                                // Caps the domains at 19 (idx 0 to 18), so the primary entry plus
                                // domains is at most 20. With 25 domains the counter reaches 21
                                // and no padding follows. Domains past the cap still appear in
                                // ActiveDirectoryDomainInfoList above but not in this list.
                                if (idx < 19)
                                {
                                    resultds1.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[idx]));
                                    intAuthSerCount += 1;
                                }
                            }
                            break;
                        // Nds and Ntlm add only the primary entry, so the counter is 2 and the
                        // padding adds Index "2" to "20", 19 entries.
                        case "Nds":
                            resultds1.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intAuthSerCount = 2;
                            break;
                        case "Ntlm":
                            resultds1.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
                            intAuthSerCount = 2;
                            break;
                    }
                    break;
            }

            // The list is padded with empty entries up to index 20. With one primary server and
            // three domains, the counter is 5 and entries 5 through 20 are added, giving 20 in
            // total. If the counter is exactly 20, only the entry for index 20 is padded.
            if (intAuthSerCount <= 20)
            {
                for (idx = intAuthSerCount; idx <= 20; idx++)
                {
                    // Padding entries are plain new objects with only Index set, and they are not
                    // passed through SetEditFlag.
                    V727AuthenticationServerInfo resultdsAuthenticationServerInfo = new V727AuthenticationServerInfo();
                    resultdsAuthenticationServerInfo.Index = idx.ToString();
                    resultds1.AuthenticationServerInfoList.Add(resultdsAuthenticationServerInfo);
                }
            }

            // 認証装置→アカウントトラック モード
            resultCol.TrackMode.TrackType = source.TrackMode.TrackType;

            // 認証装置→共有ユーザー
            V727AuthUserSetting resultdsPublicUserSetting = resultCol.PublicUserSetting;
            // The shared user is copied field by field into dest's existing PublicUserSetting,
            // including the stored password value.
            resultdsPublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
            resultdsPublicUserSetting.UserType = source.PublicUserSetting.UserType;
            resultdsPublicUserSetting.Address = source.PublicUserSetting.Address;
            resultdsPublicUserSetting.UserName = source.PublicUserSetting.UserName;
            resultdsPublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            resultdsPublicUserSetting.Password = source.PublicUserSetting.Password;
            resultdsPublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            resultdsPublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
            resultdsPublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

            // The shared user's string limits depend on both the function switch and the colour
            // settings of the V3.2 source; those settings are read here, before the V7.27
            // ColorPrint and BwPrint are filled further down.
            V727FunctionLimit resultdsPublicUserSettingFunctionLimit = resultdsPublicUserSetting.FunctionLimit;

            resultdsPublicUserSettingFunctionLimit.IsEnablePrint = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
            resultdsPublicUserSettingFunctionLimit.IsEnableScan = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
            resultdsPublicUserSettingFunctionLimit.IsEnablePrintSend = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
            resultdsPublicUserSettingFunctionLimit.IsEnableCopy = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
            resultdsPublicUserSettingFunctionLimit.IsEnableFaxSend = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
            resultdsPublicUserSettingFunctionLimit.IsEnableBox = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            resultdsPublicUserSettingFunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb; // 追加

            // Print, print-send and copy follow one rule: switch off gives "Off"; switch on with
            // colour printing gives "All"; switch on with only black-and-white printing gives
            // "BlackOnly"; switch on with neither printing leaves the field at whatever value dest
            // already had. For example, IsEnablePrint true, ColorPrint.IsPrint false and
            // BwPrint.IsPrint true yields "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnablePrint2 = "All";
                } else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnablePrint2 = "BlackOnly";
                }
            } else {
                resultdsPublicUserSettingFunctionLimit.EnablePrint2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnablePrintSend2 = "All";
                } else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            } else {
                resultdsPublicUserSettingFunctionLimit.EnablePrintSend2 = "Off";
            }

            // Scan and fax send check ColorSend instead of the print settings and use a plain
            // else, so an enabled switch always gives "All" or "BlackOnly" and the field is always
            // assigned.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    resultdsPublicUserSettingFunctionLimit.EnableScan2 = "All";
                } else {
                    resultdsPublicUserSettingFunctionLimit.EnableScan2 = "BlackOnly";
                }
            } else {
                resultdsPublicUserSettingFunctionLimit.EnableScan2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnableCopy2 = "All";
                } else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    resultdsPublicUserSettingFunctionLimit.EnableCopy2 = "BlackOnly";
                }
            } else {
                resultdsPublicUserSettingFunctionLimit.EnableCopy2 = "Off";
            }

            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    resultdsPublicUserSettingFunctionLimit.EnableFaxSend2 = "All";
                } else {
                    resultdsPublicUserSettingFunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            } else {
                resultdsPublicUserSettingFunctionLimit.EnableFaxSend2 = "Off";
            }

            // The V7.27 print limits are filled from the V3.2 Limit, LimitOn and Print fields,
            // with ChengeBoolean for the flags, not from the IsPrint properties used for the
            // string limits above.
            V727TotalPrint resultdsPublicUserSettingTotalPrint = resultdsPublicUserSetting.TotalPrint;
            resultdsPublicUserSettingTotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
            resultdsPublicUserSettingTotalPrint.IsLimitOn = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);

            V727BwPrint resultdsPublicUserSettingBwPrint = resultdsPublicUserSetting.BwPrint;
            resultdsPublicUserSettingBwPrint.IsLimitOn = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
            resultdsPublicUserSettingBwPrint.IsPrint = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
            resultdsPublicUserSettingBwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

            V727ColorPrint resultdsPublicUserSettingColorPrint = resultdsPublicUserSetting.ColorPrint;
            resultdsPublicUserSettingColorPrint.IsLimitOn = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
            resultdsPublicUserSettingColorPrint.IsPrint = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
            resultdsPublicUserSettingColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

            resultdsPublicUserSetting.ColorSend.IsSend = V32toV727.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);

            // Returns the same object that the ref parameter now refers to.
            return (dest);

        }

        // ４．４．３．２．２ ConvertList
        public static V727ActiveDirectoryDomainInfo ConvertList(V32ActiveDirectoryDomainInfo source, ref V727ActiveDirectoryDomainInfo dest)
        {
            // Fills dest, or a new object when dest is null, with Index, Entry and the domain name
            // copied unchanged; the caller's ref variable receives the object either way.
            if (dest == null)
            {
                dest = new V727ActiveDirectoryDomainInfo();
            }

            V727ActiveDirectoryDomainInfo result = dest;
            result.Index = source.Index;
            result.Entry = source.Entry;
            result.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;

        }

        //0623 認証サーバ情報を取得
        public static V727AuthenticationServerInfo ConvertList(V32ServerSetting source)
        {
            // Builds the primary authentication server entry from the server setting.
            // ActiveDirectory and Ntlm get Index "1", IsEntryInfo true, and their domain as the
            // server name. Nds only sets IsEntryInfo false and leaves Index, ServerName and
            // ServerType as a new object holds them. Any other ServerType returns an untouched new
            // object with no edit-flag adjustment.
            V727AuthenticationServerInfo resultdsAuthenticationServerInfo = new V727AuthenticationServerInfo();
            V727AuthenticationServerInfo result = resultdsAuthenticationServerInfo;

            switch (source.ServerType)
            {
                case "ActiveDirectory":
                    result.Index = "1";
                    result.IsEntryInfo = true;
                    result.ServerName = source.ActiveDirectoryDomain;
                    // Further down, the edit flag is copied into a local variable and written
                    // back, because C# cannot pass a property by ref to SetEditFlag.
                    result.ServerType = source.ServerType;
                    // This writes through the ActiveDirectoryInfo object that the new entry
                    // already holds, so that object must exist.
                    result.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
                case "Nds":
                    result.IsEntryInfo = false;
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
                case "Ntlm":
                    result.Index = "1";
                    result.IsEntryInfo = true;
                    result.ServerType = source.ServerType;
                    result.ServerName = source.NtlmDomain;
                    result.NtlmInfo.NtlmDomain = source.NtlmDomain;
                    { var refEditFlag = result.EditFlag; SetEditFlag(ref refEditFlag); result.EditFlag = refEditFlag; }
                    break;
            }
            return resultdsAuthenticationServerInfo;

        }
        /// <summary>
        /// Builds one Active Directory server entry from a domain. Index is taken from the domain
        /// as it is, not renumbered, and Entry becomes IsEntryInfo through Convert.ToBoolean. The
        /// nested ActiveDirectoryInfo initializer sets a property on the object the constructor
        /// already made rather than creating one. The edit flag is then adjusted by SetEditFlag.
        /// </summary>
        public static V727AuthenticationServerInfo ConvertList(V32ActiveDirectoryDomainInfo source)
        {
            V727AuthenticationServerInfo resultdsAuthenticationServerInfo = new V727AuthenticationServerInfo
            {
                Index = source.Index,
                IsEntryInfo = Convert.ToBoolean(source.Entry),
                ServerType = "ActiveDirectory",
                ServerName = source.ActiveDirectoryDomain,
                ActiveDirectoryInfo = {ActiveDirectoryDomain = source.ActiveDirectoryDomain}
            };
            { var refEditFlag = resultdsAuthenticationServerInfo.EditFlag; SetEditFlag(ref refEditFlag); resultdsAuthenticationServerInfo.EditFlag = refEditFlag; }
            return resultdsAuthenticationServerInfo;
        }

        //2018/07/04 編集フラグの特殊対応
        private static void SetEditFlag(ref V727EditFlag enmEditFlag)
        {
            // Only Appended is changed, and it becomes Modified; every other flag passes through
            // unchanged.
            if (enmEditFlag == V727EditFlag.Appended)
            {
                enmEditFlag = V727EditFlag.Modified;
            }
        }

    }

}
