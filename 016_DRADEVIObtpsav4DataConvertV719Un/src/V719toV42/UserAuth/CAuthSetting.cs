// Written from the V79toV42 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.UserAuth
{
	/// <summary>
	/// Converts a whole V719 user-authentication setting into the V42 shape in one call.
	/// ConvertList handles the Active Directory domain entries.
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// Fills dest section by section and returns the object that dest refers to after the call.
		/// source must be non-null, because its members are read with no check. Several values are
		/// rewritten rather than copied: the auth type, the track type, and the print and send
		/// flags, which are set from string settings. Because dest is passed by ref, a caller that
		/// passes a null variable gets the new object back in that variable as well as in the
		/// return value.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// Loop counter for the domain list copy.
			int i = 0;

			// A missing destination is created here. An existing one is updated in place, so any
			// field this method does not assign keeps its earlier value.
			if (((dest == null)))
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting();
			}


				// CommonMode
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

				// AuthMode
					// "DeviceAndServer" falls back to the source's DefaultAuthType and
					// "DeviceAndExtServer" becomes "Device". All other types pass through
					// unchanged.
					if (source.AuthMode.AuthType == "DeviceAndServer")
					{
						// Example: a source with AuthType "DeviceAndServer" and DefaultAuthType
						// "Device" gives a dest AuthType of "Device".
						dest.AuthMode.AuthType = source.AuthMode.DefaultAuthType;
					}
					else if (source.AuthMode.AuthType == "DeviceAndExtServer")
					{
						dest.AuthMode.AuthType = "Device";
					}
					else
					{
						dest.AuthMode.AuthType = source.AuthMode.AuthType;
					}
					// The list flag, the assigned user and the public-user and box-admin flags are
					// copied unchanged, whatever the auth type mapping above chose.
					dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

						// Server connection fields are copied as they stand, with no check against
						// the server type.
						dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
						dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
						dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

						// ActiveDirectoryDomainInfoList
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
						// The list is replaced by a new one instead of being merged, so any
						// entries an existing dest held are dropped. With the bound Count - 1, an
						// empty source list gives zero passes. Each entry becomes a new V42 object
						// through ConvertList, in source order.
						for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
						{
							dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
						}
							// The twelve boolean flags are copied first. The five string settings
							// below then overwrite Print, PrintSend, Copy, Scan and FaxSend, so
							// this copy must stay before those checks or the string results would
							// be lost. Only the exact value "Off" gives false. "All", "BlackOnly",
							// any other text and null all give true, because == on strings
							// compares values and null is not equal to "Off".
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
							// Print
							if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
							}
							else
							{
								// Reached for "All", "BlackOnly", null or any other value that is
								// not "Off". For example, "BlackOnly" gives true here.
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
							}

							// PrintSend
							if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
							}
							else
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
							}

							// Copy
							if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
							}
							else
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
							}

							// Scan
							if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
							}
							else
							{
								dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
							}

							// ScanToFax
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
					// The check reads dest after the copy above, so it sees the source value.
					// "UserSelect" is replaced by one of two fixed values chosen by the caller's
					// IsNeedTrack flag. Every other track type passes through unchanged.
					if (dest.TrackMode.TrackType == "UserSelect")
					{
						if (IsNeedTrack)
						{
							// Example: TrackType "UserSelect" gives "OnWithUserAuthentication"
							// when IsNeedTrack is true and "None" when it is false.
							dest.TrackMode.TrackType = "OnWithUserAuthentication";
						}
						else
						{
							dest.TrackMode.TrackType = "None";
						}
					}


				// PublicUserSetting
					// Public user identity, password and limits are copied as they stand. Limit
					// values are not checked.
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

						// Limit counts are copied with their on/off switches. The BwPrint.IsPrint,
						// ColorPrint.IsPrint and ColorSend.IsSend values copied here are replaced
						// further down from the string settings.
						dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
						dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
						dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
						dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
						dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
						dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
						dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
						dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
						dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
						dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
						dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
						dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
						dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
						dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
						dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
						dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
						dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
						dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
						dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
					// As for the server setting, these string checks replace the five flags copied
					// above, so they must run after that copy.
						// Print
						if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
						{
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
						}
						else
						{
							dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
						}

						// PrintSend
						if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
						{
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
						}
						else
						{
							dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
						}

						// Copy
						if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
						}
						else
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
						}

						// Scan
						if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
						}
						else
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
						}

						// ScanToFax
						if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
						}
						else
						{
							dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
						}

						// Derives the print colour permissions from the three print-like string
						// settings, overwriting the copied IsPrint values. Any "All" wins over any
						// "BlackOnly". Example: Print2 "BlackOnly" with Copy2 "All" sets colour
						// and black-and-white both true. Print2 "BlackOnly" with the other two
						// "Off" sets colour false and black-and-white true. All three "Off" sets
						// both false.
						if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All"  ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All"  ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All")
						{
							dest.PublicUserSetting.ColorPrint.IsPrint = true;
							dest.PublicUserSetting.BwPrint.IsPrint = true;
						}
						else if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly"  ||  source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly"  ||  source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
							dest.PublicUserSetting.ColorPrint.IsPrint = false;
							dest.PublicUserSetting.BwPrint.IsPrint = true;
						}
						else
						{
							dest.PublicUserSetting.ColorPrint.IsPrint = false;
							dest.PublicUserSetting.BwPrint.IsPrint = false;
						}

						// Colour send is turned off only when scan and fax are both exactly "Off".
						// Example: Scan2 "Off" with FaxSend2 "BlackOnly" or null still gives true.
						// CTrack.ConvertTrackSetting uses a different rule for the same field and
						// needs an "All" to turn colour send on.
						if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off"  &&  source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
						{
							dest.PublicUserSetting.ColorSend.IsSend = false;
						}
						else
						{
							dest.PublicUserSetting.ColorSend.IsSend = true;
						}


			// Same object as the ref dest, so the caller can use either.
			return dest;
		}

		/// <summary>
		/// Builds a new V42 domain entry from one V719 entry and is called once per list element
		/// above. source must be non-null.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
				// Index, entry and domain name are copied as they stand, so list order and indexes
				// match the source.
				dest.Index = source.Index;
				dest.Entry = source.Entry;
				dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

	}
}
