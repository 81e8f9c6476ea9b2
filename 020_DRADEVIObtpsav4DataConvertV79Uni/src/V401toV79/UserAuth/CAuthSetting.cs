/*
 * Copies a V401 authentication setting tree into a V79 one, field by field. ConvertItem reuses
 * dest if one is given or creates it, then walks through common mode, auth mode, server setting
 * with its Active Directory domain list, server function limits, track mode, and the public (box)
 * user settings. Each destination sub-object is read from dest rather than created. Besides direct
 * copies, it derives the V79 string fields ending in 2 from V401 booleans. Server-level limits
 * become "All" or "Off", while box-user limits also look at the colour print, black-and-white
 * print and colour send flags to choose among "All", "BlackOnly" and "Off". ConvertList converts a
 * single domain entry for the loop in ConvertItem.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.UserAuth
{
    using System;

    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using V79_Param = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth;
    using V401_Param = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter;

    public class CAuthSetting
    {
        /// <summary>
        /// dest is both updated through ref and returned. Every nested source object (CommonMode,
        /// AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its counters)
        /// must be non-null. The matching dest sub-objects must also already exist, because this
        /// method writes into them and never creates them.
        /// </summary>
        public static V79.CAuthSetting ConvertItem(V401.CAuthSetting source, ref V79.CAuthSetting dest)
        {
            // When the caller passes null, the new instance is written back to the caller's
            // variable, so that variable and the return value refer to the same object.
            if (null == dest)
            {
                dest = new V79.CAuthSetting();
            }

            // This local is the same object as dest, so every write below lands in the object the
            // caller receives.
            V79.CAuthSetting CAuthSettingDest = dest;

            // 認証設定-共通設定
            V79_Param.CCommonMode CCommonModeDest = CAuthSettingDest.CommonMode;
            CCommonModeDest.LimitAction = source.CommonMode.LimitAction;
            CCommonModeDest.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
            CCommonModeDest.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

            // 認証設定-ユーザ認証設定
            V79_Param.CAuthMode CAuthModeDest = CAuthSettingDest.AuthMode;
            CAuthModeDest.AuthType = source.AuthMode.AuthType;
            CAuthModeDest.IsListOn = source.AuthMode.IsListOn;
            CAuthModeDest.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
            CAuthModeDest.IsPublicUser = source.AuthMode.IsPublicUser;
            CAuthModeDest.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

            // サーバー設定
            V79_Param.CServerSetting CServerSettingDest = CAuthModeDest.ServerSetting;
            CServerSettingDest.ServerType = source.AuthMode.ServerSetting.ServerType;
            CServerSettingDest.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
            CServerSettingDest.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
            CServerSettingDest.NdsTree = source.AuthMode.ServerSetting.NdsTree;
            CServerSettingDest.NdsContext = source.AuthMode.ServerSetting.NdsContext;
            CServerSettingDest.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
            CServerSettingDest.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
            // A new list replaces any existing one, so entries already held by a reused dest are
            // discarded rather than merged. Source entries are then appended in their original
            // order.
            CServerSettingDest.ActiveDirectoryDomainInfoList = new V79_Param.CActiveDirectoryDomainInfoList();
            // The bound i <= Count - 1 is the same as i < Count. For a Count of 3 the loop visits
            // 0, 1 and 2, and an empty source list adds nothing.
            for (int i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
            {
                CServerSettingDest.ActiveDirectoryDomainInfoList.Add(
                    ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
            }

            // 機能制限情報
            V79_Param.CFunctionLimit CFunctionLimitDest = CServerSettingDest.FunctionLimit;
            // This is the server-level FunctionLimit under ServerSetting. It is a separate object
            // from the box user's FunctionLimit handled further down.
            CFunctionLimitDest.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
            CFunctionLimitDest.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
            CFunctionLimitDest.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
            CFunctionLimitDest.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
            CFunctionLimitDest.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
            CFunctionLimitDest.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
            CFunctionLimitDest.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
            CFunctionLimitDest.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
            // Server-level string fields are a two-way mapping of each boolean, with no
            // "BlackOnly" case. For example, IsEnableCopy true gives EnableCopy2 "All" and false
            // gives "Off". Box, ScanToUsb and AddressManualInput get no string counterpart.
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                CFunctionLimitDest.EnableCopy2 = "All";
            }
            else
            {
                CFunctionLimitDest.EnableCopy2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                CFunctionLimitDest.EnableScan2 = "All";
            }
            else
            {
                CFunctionLimitDest.EnableScan2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                CFunctionLimitDest.EnablePrintSend2 = "All";
            }
            else
            {
                CFunctionLimitDest.EnablePrintSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                CFunctionLimitDest.EnableFaxSend2 = "All";
            }
            else
            {
                CFunctionLimitDest.EnableFaxSend2 = "Off";
            }

            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                CFunctionLimitDest.EnablePrint2 = "All";
            }
            else
            {
                CFunctionLimitDest.EnablePrint2 = "Off";
            }

            // 認証設定-トラック情報設定
            V79_Param.CTrackMode CTrackModeDest = CAuthSettingDest.TrackMode;
            // Only TrackType is carried over for track mode.
            CTrackModeDest.TrackType = source.TrackMode.TrackType;

            // 認証設定-BOXユーザー
            V79_Param.CAuthUserSetting CAuthUserSettingDest = CAuthSettingDest.PublicUserSetting;
            // The public user's identity, password and track fields are assigned straight from the
            // source without any checks or changes.
            CAuthUserSettingDest.AuthNo = source.PublicUserSetting.AuthNo;
            CAuthUserSettingDest.UserType = source.PublicUserSetting.UserType;
            CAuthUserSettingDest.Address = source.PublicUserSetting.Address;
            CAuthUserSettingDest.UserName = source.PublicUserSetting.UserName;
            CAuthUserSettingDest.OverWritePassword = source.PublicUserSetting.OverWritePassword;
            CAuthUserSettingDest.Password = source.PublicUserSetting.Password;
            CAuthUserSettingDest.TargetTrackType = source.PublicUserSetting.TargetTrackType;
            CAuthUserSettingDest.TrackID = source.PublicUserSetting.TrackID;
            CAuthUserSettingDest.TrackName = source.PublicUserSetting.TrackName;
            CAuthUserSettingDest.IconID = source.PublicUserSetting.IconID;

            // トータルプリント枚数制限情報
            V79_Param.CTotalPrint CTotalPrintDest = CAuthUserSettingDest.TotalPrint;
            CTotalPrintDest.Limit = source.PublicUserSetting.TotalPrint.Limit;
            CTotalPrintDest.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

            // モノクロプリント枚数制限情報
            V79_Param.CBwPrint CBwPrintDest = CAuthUserSettingDest.BwPrint;
            CBwPrintDest.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
            CBwPrintDest.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
            CBwPrintDest.Limit = source.PublicUserSetting.BwPrint.Limit;

            // フルカラープリント枚数制限情報
            V79_Param.CColorPrint CColorPrintDest = CAuthUserSettingDest.ColorPrint;
            CColorPrintDest.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
            CColorPrintDest.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
            CColorPrintDest.Limit = source.PublicUserSetting.ColorPrint.Limit;

            // フルカラー送信情報設定
            V79_Param.CColorSend CColorSendDest = CAuthUserSettingDest.ColorSend;
            CColorSendDest.IsSend = source.PublicUserSetting.ColorSend.IsSend;

            // 機能制限情報
            V79_Param.CFunctionLimit CFunctionLimitDest_BoxUser = CAuthUserSettingDest.FunctionLimit;
            // These booleans are copied as they are. The string fields derived from them below
            // depend on the colour and black-and-white counters set above.
            CFunctionLimitDest_BoxUser.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
            CFunctionLimitDest_BoxUser.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
            CFunctionLimitDest_BoxUser.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
            CFunctionLimitDest_BoxUser.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
            CFunctionLimitDest_BoxUser.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
            CFunctionLimitDest_BoxUser.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
            CFunctionLimitDest_BoxUser.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
            CFunctionLimitDest_BoxUser.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
            // For print, colour wins over black-and-white. If IsEnablePrint is true,
            // ColorPrint.IsPrint true gives "All", otherwise BwPrint.IsPrint true gives
            // "BlackOnly". If both are false, EnablePrint2 is not assigned and keeps the value
            // dest already held. Example: enabled, colour false, black-and-white true gives
            // "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                CFunctionLimitDest_BoxUser.EnablePrint2 = "Off";
            }

            // Print-send uses the same rule as print, keyed on ColorPrint and BwPrint rather than
            // ColorSend. It likewise leaves EnablePrintSend2 untouched when enabled but both print
            // flags are false.
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                CFunctionLimitDest_BoxUser.EnablePrintSend2 = "Off";
            }

            // Scan depends only on ColorSend.IsSend, so an enabled scan always gets a value: "All"
            // when colour send is on, "BlackOnly" otherwise.
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    CFunctionLimitDest_BoxUser.EnableScan2 = "All";
                }
                else
                {
                    CFunctionLimitDest_BoxUser.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                CFunctionLimitDest_BoxUser.EnableScan2 = "Off";
            }

            // Copy follows the print rule. When copy is enabled but neither colour nor
            // black-and-white printing is allowed, EnableCopy2 keeps its previous value.
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    CFunctionLimitDest_BoxUser.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                CFunctionLimitDest_BoxUser.EnableCopy2 = "Off";
            }

            // Fax send follows the scan rule, keyed on ColorSend.IsSend. An enabled fax send
            // therefore always yields "All" or "BlackOnly".
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    CFunctionLimitDest_BoxUser.EnableFaxSend2 = "All";
                }
                else
                {
                    CFunctionLimitDest_BoxUser.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                CFunctionLimitDest_BoxUser.EnableFaxSend2 = "Off";
            }

            // This is the same instance that was stored in the caller's ref variable.
            return dest;
        }

        /// <summary>
        /// A new V79 entry is created on each call, carrying Index, Entry and the domain name over.
        /// A null source throws NullReferenceException.
        /// </summary>
        public static V79_Param.CActiveDirectoryDomainInfo ConvertList(V401_Param.CActiveDirectoryDomainInfo source)
        {
            V79_Param.CActiveDirectoryDomainInfo ret =
                new V79_Param.CActiveDirectoryDomainInfo();

            ret.Index = source.Index;
            ret.Entry = source.Entry;
            ret.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return ret;
        }
    }
}
