
/*
 * Copies one device's user-authentication settings from the V612 data model into the V79 model,
 * rewriting the few values whose meaning changed between the versions. ConvertItem walks the
 * source in order: common mode, then authentication mode with its server settings, then track
 * mode, then the public user. It writes into a caller-supplied or newly created target, which it
 * also returns. ConvertList builds each V79 Active Directory domain entry and is called once per
 * source entry while the domain list is rebuilt. Most fields are straight copies; the
 * authentication type, the server function limits and the track type are rewritten by rule.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V612toV79.UserAuth
{
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612;

    /// <summary>
    /// 機器設定情報-認証設定クラス
    /// </summary>
    /// <remarks>
    /// </remarks>
    /// <History>
    /// 2014.04.15 V5.0対応
    /// </History>
    public class CAuthSetting
    {


        /// <summary>
        ///機器設定-認証設定項目の内容をコピーする
        /// </summary>
        /// <param name="source">コピー元データ設定情報</param>
        /// <param name="dest">コピー先データ設定情報</param>
        /// <param name="IsNeedTrack">UserSelectを部門管理有効として変換するかどうか</param>
        /// <returns>コピー済みデータ設定情報</returns>
        public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV612.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {


	        // Loop index for the Active Directory domain list; only that loop uses it.
	        int Counter = 0;

            // The target is taken by reference. When the caller passes null, the new instance
            // created here is also stored back into the caller's variable, and the returned object
            // is that same instance.
            if (dest == null)
            {
            dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
            }

            // 上位クラスの必要項目を埋める
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					// The CommonMode copies here and every later section are read and written
					// without null checks. These sections are CommonMode, AuthMode, ServerSetting,
					// FunctionLimit, TrackMode, PublicUserSetting and its quota objects. Both
					// source and target must therefore already hold them, and apart from the
					// domain list the target's existing sub-objects are filled rather than
					// replaced.
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

					// The combined "DeviceAndServer" type is not carried over; the target receives
					// the source's DefaultAuthType instead. So a source with AuthType
					// "DeviceAndServer" and a default of T ends up with AuthType T. Any other
					// value, including null, is copied unchanged, because the comparison is exact
					// and case-sensitive.
					if (source.AuthMode.AuthType == "DeviceAndServer")
					{
						dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
					}
					else
					{
						dest.AuthMode.AuthType = source.AuthMode.AuthType;
					}
					dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
						dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // A fresh list replaces whatever the target held, so reusing an existing
                        // target never leaves stale or duplicated domain entries. Source entries
                        // are appended in their original order.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // Runs from 0 to Count - 1. An empty source list skips the body and leaves
                        // the new list empty, and the source list itself must be non-null for
                        // Count to be read.
                        for (Counter = 0; Counter <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; Counter++)
                        {
                            // Each entry becomes a new V79 object, so the target list shares no
                            // entry objects with the source.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Counter]));
                        }

                            // These boolean copies give every server function limit a first value.
                            // Five of them (print, scan, print-send, copy and fax-send) are then
                            // overwritten just below from the string settings, so for those five
                            // the source booleans do not affect the result.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
					           dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // Each of the five string settings maps to a boolean: exactly "Off"
                            // gives false, and anything else gives true. For example, EnablePrint2
                            // = "BlackOnly" yields IsEnablePrint = true. A null value or a
                            // lower-case "off" also yields true, because the match is exact.
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }

				//In the version between the 4.0 and 5.0 the <TrackType> has 'UserSelect' value,
				//in the version from 5.0 <TrackType> has 'OnWithUserAuthentication','OffWithUserAuthentication' or 'None' values
				//To be compatible with latter versions the 'UserSelect' need to be updated to a new values
					// IsNeedTrack comes from the caller's BulkFunctionConvertUserSelect option.
					// Track types other than "UserSelect" pass through unchanged.
					dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // The test is an exact, case-sensitive match, so only the literal "UserSelect"
                    // is rewritten, and after this block the target never holds that value.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        // Example: a source of "UserSelect" with IsNeedTrack true gives
                        // "OnWithUserAuthentication"; with IsNeedTrack false it gives "None".
                        if (IsNeedTrack)
                        {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                        dest.TrackMode.TrackType = "None";
                        }
                    }

				//2014.04.10 V5.0対応
					// Public user identity and credentials are copied field by field, and the
					// password is kept as stored.
					dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
					dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
					dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
					dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
					dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
					dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
					dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
					dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
					dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
					dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
						// The three print quotas are copied member by member into the target's
						// existing quota objects. Each keeps its own limit value and on/off flag,
						// and no limit is checked or clamped.
						dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
						dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
						dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
						dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
						dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
						dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // The public user's function limits are copied as stored, using the plain
                        // EnablePrint-style fields. Unlike the server function limits above, no
                        // "Off" string is turned into a boolean here.
                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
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
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;





			// Returns the same object the ref parameter now points to, so callers may use either
			// one.
			return dest;
		}

        /// <summary>
        /// Builds a new V79 domain entry from one V612 entry by copying its index, entry and
        /// domain. The source must be non-null, since its members are read directly.
        /// </summary>
        public static DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            return new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }
    }

}
