
/*
 * Converts the user authentication settings of a V63 device data object into the V79 form.
 * ConvertItem walks the source section by section (authentication mode, server settings, track
 * mode and public user), copies values into the matching members of dest, and returns that same
 * object. Most values are copied unchanged. The auth type, the five server function limits and the
 * track type are rewritten by rules in the code. ConvertItem calls ConvertList once per domain
 * entry to build the new domain list, and no state is kept between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

/// <summary>
/// Has only static methods and no fields, so one call does not affect another.
/// </summary>
public class CAuthSetting
{

	/// <summary>
	/// Fills dest in place and creates it when it is Nothing. The nested objects in source and dest
	/// are used without a Nothing check, so all of them must already exist.
	/// </summary>
	public static DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV63.Device.UserAuth.CAuthSetting source, ref DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
	{
		//変数定義
		int Index = 0;

		// dest is passed by ref, so when it is Nothing the new object created here also lands in
		// the caller's variable as well as in the return value.
		if ((dest == null))
		{
			dest = new DataObjectV79.Device.UserAuth.CAuthSetting();
		}


				//'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				//機器管理に関わる「認証モード」の設定パラメータオブジェクトです。
				//'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
				// The no-authentication print and pull-scan switches keep their source values, and
				// no rule in this method depends on them.
				dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
				dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

				// "DeviceAndServer" is not carried over, and the source's DefaultAuthType takes
				// its place. Any other type is copied unchanged.
				if (source.AuthMode.AuthType == "DeviceAndServer")
				{
					// The fallback is taken as is: whatever DefaultAuthType holds, including
					// Nothing, becomes the new type. The match above is an exact, case-sensitive
					// string comparison, so "deviceandserver" in lower case would be copied
					// unchanged.
					dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
				}
				else
				{
					dest.AuthMode.AuthType = source.AuthMode.AuthType;
				}

				// The list, public user and box admin switches of the auth mode are copied
				// unchanged once the type has been settled.
				dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
				dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
				dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
				dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
					// Server connection values such as the directory and NTLM domains and the NDS
					// tree and context are copied one to one, with no validation or trimming.
					dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
					dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
					dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
					dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
					dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
					dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
					dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
					// The domain list is always rebuilt from the source, one converted entry per
					// source entry in the same order. The source list must not be Nothing.
					dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
					// The bound is Count - 1, so an empty source list runs zero times and leaves
					// an empty new list. With three entries, Index takes 0, 1 and 2.
					for (Index = 0; Index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; Index++)
					{
						// ConvertList returns a new object per entry, so the new list holds none
						// of the source's entry objects.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[Index]));
					}
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
						// The remaining function switches, from scan to USB through file download,
						// keep their source values, and no later step touches them.
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
						dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

						// These checks overwrite the five flags copied just above, so they must
						// stay after those copies. Only the exact string "Off" gives False. Any
						// other value, including Nothing, gives True.
							if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
							{
								// For example, EnablePrint2 equal to "Off" clears IsEnablePrint
								// here. "On", an empty string and "off" in lower case all reach
								// the else branch and set it, since == compares the strings
								// exactly.
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
							}
							else
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
							}
							// Each of the five checks reads its own string and writes only its own
							// flag, so their order among themselves does not matter.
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


				//'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				//機器管理に関わる「Track設定」の設定パラメータオブジェクトです。
				//'++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				dest.TrackMode.TrackType = source.TrackMode.TrackType;
				// "UserSelect" is resolved from IsNeedTrack: True gives "OnWithUserAuthentication"
				// and False gives "None". Other track types pass through unchanged.
				if (dest.TrackMode.TrackType == "UserSelect")
				{
					// The test above reads dest, so it depends on the copy just before it.
					// IsNeedTrack is read only here and has no effect for any other track type.
					if (IsNeedTrack)
					{
						dest.TrackMode.TrackType = "OnWithUserAuthentication";
					}
					else
					{
						dest.TrackMode.TrackType = "None";
					}
				}

			// Public user fields, including the password, are copied as stored with no conversion.
				///++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				//機器管理に関わる「BoxAdmin/EnhancedWSDユーザー」の設定パラメータオブジェクトです。
				///++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
				//Authコード
				dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;

				//種別
				dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;

				//ID(usrnumber)
				dest.PublicUserSetting.Address = source.PublicUserSetting.Address;

				//名称
				dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;

				//パスワード上書き
				dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;

				//パスワード
				dest.PublicUserSetting.Password = source.PublicUserSetting.Password;

				//Track識別対象
				dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
				//TrackID
				dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
				//Track名
				dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

				//アイコン
				dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

					//印刷合計
					dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
					// Limit and IsLimitOn are copied separately, so the limit is carried over even
					// when IsLimitOn is off, and no range check is made.
					dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

				//BW印刷
					dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
					// Black-and-white and colour print settings are copied the same way, with
					// IsPrint carried over alongside the limit.
					dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
					//印刷枚数上限値
					dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;


				//カラー印刷
					dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
					dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
					//印刷枚数上限値
					dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

				//カラー送信
				dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
				//使用可能機能
					dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
					// The public user's Enable values are copied as stored, without the "Off"
					// check used for the server limits above.
					dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
					dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
					dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
					dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
					dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
					dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

					// The device feature switches, from auth device through file download, are
					// copied one to one, as in the server list above.
					dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
					dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
					dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
					dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
					dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
					dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

		// The returned object is the same one now held in dest, so callers may use either.
		return dest;
	}

	/// <summary>
	/// Copies one domain entry field by field into a new object. source must not be Nothing.
	/// </summary>
	public static CActiveDirectoryDomainInfo ConvertList(DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
	{

		// Index in the initializer is the entry's own member, unrelated to the loop counter in
		// ConvertItem. Entry order in the list comes from the caller's loop, not from this value.
		return new CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };

	}
}
}
