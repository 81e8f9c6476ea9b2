
/*
 * Converts a V79 user authentication settings object into the V62 shape, filling a destination the
 * caller passes or a new one. ConvertItem works through the setting groups in a fixed order:
 * common mode, auth mode with its server settings, track mode, then the public user. ConvertList
 * builds each entry of the rebuilt domain list. Two values are rewritten rather than copied: the
 * external-server auth type, and the user-select track type, which IsNeedTrack decides. Apart from
 * the domain list, no nested object is checked or created here, so each one must already exist on
 * both source and dest.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV62.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter;

	/// <summary>
	/// Converts V74 user authentication and account tracking settings to V62.
	/// </summary>
	public class CAuthSetting
	{
		//----------------------------------------------------------------------
		//	機能：Convert to CAuthSetting
		//
		//	引数：CAuthSetting source
		//	戻値：dest　CAuthSetting
		//----------------------------------------------------------------------
		public static DataObjectV62.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV62.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// Loop counter for the domain list copy below; nothing else in the method uses it.
			int index = 0;
			// A Nothing dest is replaced with a new object. Otherwise the caller's object is
			// filled in place and returned.
			if ((dest == null))
			{
				dest = new DataObjectV62.Device.UserAuth.CAuthSetting();
			}

				//CommonMode
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					// dest.CommonMode is written into, not replaced, so any other fields it holds
					// keep their earlier values.
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

				//AuthMode
					// "DeviceAndExtServer" becomes "Device". Every other auth type,
					// "DeviceAndServer" included, is copied as it is.
					if (source.AuthMode.AuthType == "DeviceAndServer")
					{
						dest.AuthMode.AuthType = source.AuthMode.AuthType;
					}
					else if (source.AuthMode.AuthType == "DeviceAndExtServer")
					{
						// For example, a source of "DeviceAndExtServer" ends as "Device", the same
						// value a plain "Device" source gives, so the V62 result cannot tell the
						// two apart.
						dest.AuthMode.AuthType = "Device";
					}
					else
					{
						dest.AuthMode.AuthType = source.AuthMode.AuthType;
					}
					// These AuthMode fields are copied unchanged, whichever AuthType was chosen
					// above.
					dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;
						// Server settings are copied with no test of AuthType, so server values
						// reach dest even when the auth type is device-only.
						dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
						dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
						dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
						// A new list always replaces dest's list, so entries are never appended to
						// earlier content. The source list must not be Nothing.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
						// The upper bound is Count - 1, so an empty source list skips the loop and
						// leaves dest with an empty list that is not Nothing. Three entries give
						// index 0, 1 and 2.
						for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
						{
							// ConvertList makes a fresh V62 entry for each item and they are added
							// in source order, so entry n of dest matches entry n of source.
							dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
						}

							// Print, PrintSend, Copy, Scan and FaxSend are copied here but
							// overwritten below by the string settings. Only the other flags keep
							// these copied values.
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
							// IsEnableBox and the flags copied after it have no string counterpart
							// below, so the values copied here are final.
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;

							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
							dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;

							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
							//v4.0
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

								// These checks must run after the boolean copies above, because
								// they decide the final value. Only an exact "Off" gives False.
								// Any other string, Nothing included (VB compares it as ""), gives
								// True.
								if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
								{
									// The test is on the V79 string, not on the boolean just
									// copied, so the copied IsEnablePrint value has no effect on
									// the outcome.
									dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
								}
								else
								{
									// For example, an EnablePrint2 of "BlackOnly" reaches this
									// branch and gives True, so the black-only restriction is not
									// kept in this boolean.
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
								// Scan and fax-send follow the same rule as print: only "Off"
								// disables them.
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



				//TrackMode
					dest.TrackMode.TrackType = source.TrackMode.TrackType;
					// "UserSelect" becomes "OnWithUserAuthentication" when tracking is needed and
					// "None" otherwise. All other track types are copied unchanged.
					if ((dest.TrackMode.TrackType == "UserSelect"))
					{
						// IsNeedTrack is read only when the track type is "UserSelect"; for every
						// other type it has no effect.
						if ((IsNeedTrack))
						{
							dest.TrackMode.TrackType = "OnWithUserAuthentication";
						}
						else
						{
							// For example, a "UserSelect" source with IsNeedTrack False ends as
							// "None", so tracking is turned off in the result.
							dest.TrackMode.TrackType = "None";
						}
					}

				//PublicUserSetting
					dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
					// The public user block is copied field by field with no value rewriting,
					// unlike the server function limits above.
					dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
					dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
					dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
					dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
					// The public user password is copied unchanged, along with its overwrite flag.
					dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
					dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
					dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
					dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
					dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
					dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
					dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

					dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
					dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
					dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

					dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
					dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
					dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

					dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

						// These five limits are copied directly from the matching source fields,
						// not derived through an "Off" test as the server flags are.
						dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
						dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
						dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
						dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
						dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
						dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;

						dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;

						dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

						// Like the server setting, the device, mobile, USB, browser and file flags
						// are copied as they are.
						dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
						dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
						//v4.0
						dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
						dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
						dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
						dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;


			// The same object is returned and, through the ByRef argument, left in the caller's
			// variable, so either can be used.
			return dest;

		}

		/// <summary>
		/// Builds one new V62 domain entry from a single V74 entry, copying Index, Entry and
		/// domain.
		/// </summary>
		public static CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{

			// A new entry is made on every call and source is read without a check, so a Nothing
			// entry in the source list cannot be converted here.
			CActiveDirectoryDomainInfo returnItem = new CActiveDirectoryDomainInfo();

			// Index is copied, not renumbered, so the source numbering, with any gaps or ordering
			// it has, carries over to V62.
			returnItem.Index = source.Index;
			returnItem.Entry = source.Entry;
			returnItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			return returnItem;
		}

	}
}
