
/*
 * Converts one authentication-settings object from the older data model into the newer one.
 * DataV73 is the alias used here for the newer data objects. ConvertItem copies each group field
 * by field into a dest that is given or newly made, and it changes three values on the way: the
 * auth type "DeviceAndServer", the server function-limit booleans taken from their string
 * settings, and the track type "UserSelect" according to IsNeedTrack. ConvertItem calls
 * ConvertList once for each Active Directory domain entry, and the result goes both into the ByRef
 * dest and into the return value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.UserAuth
{
    using DataConvertV65 = DRADEVIO.bt.psa.v4.DataConvertV79;
    using DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65;
    using DataV73 = DRADEVIO.bt.psa.v4.DataObjectV79;


	/// <summary>
	/// 認証設定クラス
	/// </summary>
	public class CAuthSetting
	{

		/// <summary>
		/// CAuthSettingを変換する
		/// </summary>
		/// <param name="source">元データ</param>
		/// <param name="dest">変換後データ</param>
		/// <param name="IsNeedTrack">Trackが必要かどうか</param>
		/// <returns>変換後データ</returns>
		public static DataV73.Device.UserAuth.CAuthSetting ConvertItem(DataV65.Device.UserAuth.CAuthSetting source, ref DataV73.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// i is used only as the index of the domain-list loop further down.
			int i = 0;

			// Callers passing Nothing, as CConvertDevice does, get a new instance. Because dest is
			// ByRef, the caller's variable receives it too.
			if ((dest == null))
			{
				dest = new DataV73.Device.UserAuth.CAuthSetting();
			}

			// Every nested object written below must already exist on both source and dest, since
			// none is created here. This covers CommonMode, AuthMode, ServerSetting,
			// FunctionLimit, TrackMode, PublicUserSetting and its limit objects.

				// CommonMode
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					// No value in this group is checked or mapped, so the newer model receives
					// exactly what the older one holds.
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

				// AuthMode
					//firmによってシリーズ上の認証種別の値が異なるため、firmに依存しない値を設定
					if ((source.AuthMode.AuthType == "DeviceAndServer"))
					{
						// "DeviceAndServer" is replaced by the stored default type. Every other
						// value passes through unchanged.
						dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
					}
					else
					{
						// The test above is a case-sensitive equality, so a value that differs
						// only in case takes this branch unchanged. When the first branch is taken
						// and DefaultAuthType is Nothing, dest gets Nothing.
						dest.AuthMode.AuthType = source.AuthMode.AuthType;
					}

					// These fields are copied whatever the AuthType, including when the
					// replacement above took place.
					dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

					// AuthMode.ServerSetting
						dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;

						// Domain and tree strings are copied whatever the ServerType, so values
						// kept for a server type that is not in use carry over too.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
						dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
						// The default domain is copied as a plain value and is not looked up in
						// the list rebuilt below, so nothing here makes it match an entry.
						dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
						// The domain list is rebuilt from scratch, so entries already in dest are
						// dropped. Converted entries keep source order.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
						// With Count - 1 as the upper bound, an empty source list runs no
						// iterations and leaves dest with a new empty list. The source list itself
						// must not be Nothing.
						for (i = 0; i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1); i++)
						{
							// ConvertList returns a new object on each call, so no entry object is
							// shared between source and dest.
							dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
						}


						// AuthMode.ServerSetting.FunctionLimit
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
							// Of these booleans, print, scan, print-send, copy and fax-send are
							// overwritten below. Box, scan-to-USB and manual address input keep
							// the copied values.
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
							dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;

							// These six flags are left alone by the string overrides below, so the
							// source values reach the result unchanged.
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;


							// These string settings override the booleans copied just above. "Off"
							// disables the function, and any other value, including Nothing,
							// enables it. The source's boolean IsEnablePrint, IsEnablePrintSend,
							// IsEnableCopy, IsEnableScan and IsEnableFaxSend therefore never reach
							// the result.
								if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
								{
									// Example: with EnablePrint2 "Off", IsEnablePrint becomes
									// false even if the source boolean was true. With EnablePrint2
									// "On", an empty string or Nothing, it becomes true.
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

								// Each of the five blocks writes only its own field, so their
								// order among themselves has no effect on the result.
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

				// TrackMode
					dest.TrackMode.TrackType = source.TrackMode.TrackType;

					// "UserSelect" is never passed on. With IsNeedTrack it becomes
					// "OnWithUserAuthentication", otherwise "None". Other track types are copied
					// unchanged.
					if ((dest.TrackMode.TrackType == "UserSelect"))
					{
						// IsNeedTrack is read only here, and it affects nothing else in the
						// conversion.
						if ((IsNeedTrack))
						{
							dest.TrackMode.TrackType = "OnWithUserAuthentication";
						}
						else
						{
							dest.TrackMode.TrackType = "None";
						}
					}

				// PublicUserSetting
					dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
					// These identity fields are copied as stored, with no mapping like the one
					// applied to AuthMode or TrackMode.
					dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
					dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
					dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
					// OverWritePassword and Password are copied as stored, with no re-encoding.
					dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
					dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
					// TargetTrackType does not pass through the "UserSelect" mapping applied to
					// TrackMode above, so a source value of "UserSelect" stays as it is here.
					dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
					dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
					dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
					dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

					// PublicUserSetting.TotalPrint
						dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
						// The limit value is copied even when IsLimitOn is false, so a stored
						// limit survives with limiting switched off.
						dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

					// PublicUserSetting.BwPrint
						dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
						// As with TotalPrint, Limit is carried over whatever IsLimitOn and IsPrint
						// hold.
						dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

					// PublicUserSetting.ColorPrint
						dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
						dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
						// Colour limits follow the same rule, and they are copied even when
						// IsPrint is false.
						dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

					// PublicUserSetting.ColorSend
					dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

					// PublicUserSetting.FunctionLimit
						dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
						// Unlike the server FunctionLimit above, the public user's Enable values
						// are copied directly and are not turned into booleans by comparing with
						// "Off".
						dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
						dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
						dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
						dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
						dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
						dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
						dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

						// The newer function flags are copied one to one, matching the server
						// group above.
						dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
						dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
						dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
						dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
						dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
						dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;

			// The returned object is the same one the caller's dest variable now refers to, so
			// either one can be used.
			return dest;
		}

		/// <summary>
		/// CActiveDirectoryDomainInfoを変換する
		/// </summary>
		/// <param name="source">元データ</param>
		/// <returns>変換後データ</returns>
		public static DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// The default assignment is replaced at once, so each call returns a new entry and
			// never reuses one that already exists.
			DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = default(DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo);

			dest = new DataV73.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

				// Index is copied as stored rather than renumbered from the entry's list position.
				dest.Index = source.Index;
				// Index, Entry and the domain string are read from source without a check, so
				// source must not be Nothing.
				dest.Entry = source.Entry;
				dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			// This entry belongs to no list yet, and ConvertItem adds it to the newly built domain
			// list.
			return dest;
		}

	}
}
