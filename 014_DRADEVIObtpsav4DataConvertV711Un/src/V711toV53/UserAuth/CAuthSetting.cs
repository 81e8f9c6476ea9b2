
/*
 * Turns one V711 authentication-settings object into its V53 counterpart by assigning onto a
 * destination object, group by group, and handing that same object back. ConvertItem fills the
 * common mode, then the auth mode with its server setting, domain list and server function limits,
 * then the track mode and finally the public user, calling ConvertList once for each domain entry.
 * The destination is shared through the ref parameter, so the caller's variable and the return
 * value end up naming one object. The class holds no fields, so nothing carries over from one call
 * to the next.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

    /// <summary>
    /// Builds V53 authentication settings from V711. Most fields are copied as they are, while
    /// AuthType, TrackType and the server function limits are mapped.
    /// </summary>
    public class CAuthSetting
    {

#region  Constructor - Destructor 

#endregion

#region  Public Methods 

        //-------------------------------------------------------------------------------
        // 機能：Convert AuthSetting object from V711 -> V53
        //-------------------------------------------------------------------------------
        public static DataObjectV53.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV53.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {

            // index is declared here because the domain-list loop below reuses it as its counter;
            // it has no other use in the method.
            int index = 0;

            // A dest of Nothing is replaced by a new object. CDevice always passes Nothing, so the
            // result there is always a fresh object.
            if (dest == null)
            {
                // Since dest is passed by ref, this assignment also replaces the caller's
                // variable, not just the value returned at the end.
                dest = new DataObjectV53.Device.UserAuth.CAuthSetting();
            }

            // source and every nested settings object read below are dereferenced without checks,
            // so none of them may be Nothing.

                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The common-mode fields are copied unchanged, and nested dest groups such as
                    // CommonMode and AuthMode are dereferenced, so they must already exist on
                    // dest; none is created here.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // If already v53, maybe 'AuthType' already changed to RefDevice. So just need convert 'Device'
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // The match is exact and case-sensitive, so a value such as
                        // "deviceandserver" misses both tests and is copied by the final else
                        // instead.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // "DeviceAndExtServer" becomes "Device". Every other AuthType, including
                        // "DeviceAndServer", passes through unchanged.
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // IsListOn and the user flags that follow are copied unchanged, whichever
                    // AuthType was chosen above.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;

                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // ###### ServerSettingのコピー

                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

                        // The domain, NDS and password fields are copied unchanged, so the server
                        // setting stays filled in even when the AuthType above was turned into
                        // "Device".
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // Since m69 Device ADDomain[99]-> V53ADDomain[100], so need convert
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
                        // The list is rebuilt from scratch with one entry per source entry. Index
                        // values are copied unchanged and are not renumbered.
                        for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
                        {
                            // Every entry goes through ConvertList, which builds a new V53 entry,
                            // so dest shares no entry objects with source. Example: a source list
                            // of 3 entries gives a dest list of 3 in the same order.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
                        }


                            // For Print, Scan, PrintSend, Copy and FaxSend, these copies are
                            // overwritten below from the string fields, so only the later values
                            // take effect. The other flags keep what is copied here.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // The box, USB scan, manual address input, auth-device, mobile-print,
                            // USB-read and web-browser flags have no string counterpart below, so
                            // these copies are their final values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            // If m69 increase new parameters, need kept the sourceData
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // The default value is replaced on the next line, so FuncLimts only
                            // gives the source server limits a shorter name for the checks below.
                            DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit FuncLimts = default(DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit);
                            FuncLimts = source.AuthMode.ServerSetting.FunctionLimit;
                            //================================================
                            if ((FuncLimts.EnablePrint2 == "Off"))
                            {
                                // Only the exact string "Off" disables printing; any other value,
                                // including "BlackOnly" or a null string, enables it. Example:
                                // EnablePrint2 = "BlackOnly" gives IsEnablePrint = true, so the
                                // black-only restriction does not survive as a boolean.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            // The comparison is ordinal and case-sensitive, so "off" in lower case
                            // counts as enabled.
                            if ((FuncLimts.EnablePrintSend2 == "Off"))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            if ((FuncLimts.EnableCopy2 == "Off"))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // After these five checks each of print, send-after-print, copy, scan
                            // and fax send depends only on its string field, never on the boolean
                            // copied earlier.
                            if ((FuncLimts.EnableScan2 == "Off"))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if ((FuncLimts.EnableFaxSend2 == "Off"))
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

                // ########### 未使用設定となった内容を無効化
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is replaced: it becomes "OnWithUserAuthentication" when
                    // IsNeedTrack is set and "None" otherwise. All other track types are copied
                    // unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // IsNeedTrack is read only in this branch, so for any other track type it
                        // has no effect on the result.
                        if (IsNeedTrack)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            // With IsNeedTrack false the result is "None", whatever the public
                            // user's TargetTrackType below holds.
                            dest.TrackMode.TrackType = "None";
                        }

                    }

                    // The public-user identity fields, including the password and its overwrite
                    // flag, are copied unchanged with no mapping.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType is copied without the "UserSelect" mapping applied to
                    // TrackMode above.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;


                    // ############ 配下のパスワード情報が隠蔽の可能性があるためコピー
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Each print-count group keeps its own Limit and IsLimitOn, and no range
                        // check is applied to any Limit.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        // The black-and-white and colour groups also carry IsPrint, copied
                        // together with their limit fields.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                        // Only IsSend exists for colour send, so it is the single field copied for
                        // that group.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    // ##### 公開ユーザー、公開グループの変換
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Unlike the server limits above, the public user's function limits are
                        // copied field to field with no "Off" mapping, and CCommon's print
                        // conversion is not applied here either.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;

                        // If m69 increase new parameters
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        // If m69 increase new parameters
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;


            // Returning dest lets a caller use either the ref argument or the result, since both
            // now name one object.
            return dest;
        }

        /// <summary>
        /// Each call creates a new entry and copies Index, Entry and ActiveDirectoryDomain as they
        /// are. source must not be Nothing.
        /// </summary>
        public static CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new entry is created even when the same source is converted twice, so no two
            // entries in a rebuilt list share an object.
            CActiveDirectoryDomainInfo dest = new CActiveDirectoryDomainInfo();
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

#endregion

    }

}
