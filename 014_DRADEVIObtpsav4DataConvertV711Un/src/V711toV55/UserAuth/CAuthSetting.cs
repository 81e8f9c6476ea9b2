
/*
 * Copies a V711 user authentication setting into a V55 one, field by field, in four groups: common
 * mode, authentication mode with its server settings and domain list, track mode, and public user
 * settings. ConvertItem does the work and calls ConvertList once for each Active Directory domain
 * entry. Most values are copied unchanged, but a few are remapped. The auth type
 * "DeviceAndExtServer" is lowered, the server function limit booleans are rebuilt from their
 * string counterparts, and the track type "UserSelect" is resolved using IsNeedTrack.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts user authentication and account tracking settings to the older format.
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// dest is created when Nothing and is also returned. IsNeedTrack only affects how a
        /// "UserSelect" track type is mapped.
        /// </summary>
        public static DataObjectV55.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV55.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // When a non-null dest is passed in, only the fields assigned below are overwritten,
            // and any other field keeps what dest already held. The source is never checked for
            // null, so a null source or a null sub-object such as AuthMode or ServerSetting makes
            // the first member access throw a NullReferenceException.
            if (dest == null)
            {
                // dest is passed by ref, so the caller's own variable is set to this new object as
                // well as receiving it as the return value.
                dest = new DataObjectV55.Device.UserAuth.CAuthSetting();
            }
                // 共通モード設定
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                // 認証モード設定
                    // 認証サーバー設定
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // Every type except "DeviceAndExtServer" is copied unchanged. That one
                        // falls back to "Device", so external server authentication is not kept.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // This branch and the "DeviceAndServer" branch do the same copy, so only
                        // the "DeviceAndExtServer" case changes the value.
                        dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    }
                    // These flags are copied whichever auth type was chosen above, so a type
                    // lowered to "Device" still carries the source's list, public user and box
                    // admin settings.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
                        // Server settings are copied even when the type was set back to "Device",
                        // so the destination still holds the source's domain and NDS values.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is rebuilt from scratch in source order, and any entries
                        // dest already had are discarded.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The loop visits indices 0 to Count - 1. An empty source list gives Count
                        // - 1 = -1, so nothing is added and dest keeps an empty new list.
                        for (int iCount = 0; iCount <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; iCount++)
                        {
                            // Each entry goes through ConvertList into a new object, so dest's
                            // list shares no entry objects with the source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[iCount]));
                        }

                        // 機能制限
                            // These flags are copied directly first. The print, print send, copy,
                            // scan and fax send flags are then overwritten by the string settings
                            // below, so those five end up taken from the "2" values.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            // From IsEnableBox onward, these seven flags have no string
                            // counterpart below, so they keep the source value as copied here.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            // The five checks below use C# string ==, which is ordinal and
                            // case-sensitive, so "off" or "OFF" count as enabled.
                            DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit sourceFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit;
                            // Only an exact "Off" disables the function. Any other value,
                            // including Nothing or an empty string, enables it.
                            if (sourceFunctionLimit.EnablePrint2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // For example, EnablePrint2 "All" or "BlackOnly" both give true
                                // here. The boolean cannot keep a black-only restriction, so that
                                // level becomes fully enabled.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            if (sourceFunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            if (sourceFunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            // Scan follows EnableScan2, not the IsEnableScan copied earlier. If
                            // the source has IsEnableScan false but EnableScan2 "All", the result
                            // is true.
                            if (sourceFunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if (sourceFunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                // Track認証モード
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // "UserSelect" is not kept. It becomes "OnWithUserAuthentication" when
                    // tracking is needed and "None" otherwise. Any other track type is copied
                    // unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // The test reads dest.TrackMode.TrackType, which was just assigned from
                        // the source, so it checks the source value. IsNeedTrack is read nowhere
                        // else in this method.
                        if (IsNeedTrack == true)
                        {
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }

                // パブリックユーザー認証設定設定

                    // Public user identity, including the password and its overwrite flag, is
                    // copied as stored.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType and TrackID are copied unchanged. The "UserSelect" mapping
                    // above applies only to TrackMode.TrackType, not to the public user's target
                    // track type.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
                    // トータルプリント
                        // Each limit and its on/off switch are copied as separate values, and
                        // nothing here checks one against the other.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                    // モノクロプリント
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        // The black-and-white and color groups are copied independently, so an
                        // IsPrint value and its Limit can differ between the two groups exactly as
                        // they did in the source.
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                    // カラープリント
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    // カラー送信
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                    // 機能制限
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // Public user function limits are copied through same-named properties,
                        // without the "Off" to boolean mapping used for the server function limits
                        // above, so whatever values the source holds reach dest as they are.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
            // The returned object is the same one the caller's ref variable now refers to, so
            // either can be used.
            return dest;
        }

        /// <summary>
        /// Copies one Active Directory domain entry into a new object. Index and entry keep their
        /// source values, so the order and positions of the list are preserved.
        /// </summary>
        public static DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is made on every call, even when the same source entry is converted
            // twice. A null source throws on the first property read.
            DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo retItem = new DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                retItem.Index = source.Index;
                retItem.Entry = source.Entry;
                retItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return retItem;
        }

    }
}
