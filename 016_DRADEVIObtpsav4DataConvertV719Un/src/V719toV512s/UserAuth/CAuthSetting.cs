// Written from the V79toV512s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

	/// <summary>
	/// Converts V719 authentication settings into V512s ones. ConvertItem copies the common mode,
	/// authentication mode, server setting, track mode and public user setting onto an existing or
	/// new destination. ConvertList copies each Active Directory domain entry.
	/// </summary>
	public class CAuthSetting
	{

#region  Public Functions 

#region  Convert Item Collection 
		/// <summary>
		/// dest is created when null, updated in place and also returned. source and every nested
		/// object read here must be non-null. The nested objects written on dest, such as
		/// CommonMode, AuthMode and PublicUserSetting, must already exist, since only the domain
		/// list is created here. IsNeedTrack matters only when the track type is "UserSelect".
		/// </summary>
		public static bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting ConvertItem(bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting source, ref bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			if (dest == null) { dest = new bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting(); }
			// i serves only as the domain list index below.
			int i = default(int);


				//*****Common Mode*************************************************************************************
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
				//*****************************************************************************************************

				//*****Authentication Mode*************************************************************************
					// "DeviceAndServer" becomes the source's DefaultAuthType and
					// "DeviceAndExtServer" becomes "Device"; any other type is copied unchanged.
					if (source.AuthMode.AuthType == "DeviceAndServer")
					{
						// The default is taken as it stands and is not passed through these rules
						// again.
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
					// The list, assigned-user, public-user and box-admin settings are copied
					// unchanged, whatever AuthType becomes.
					dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

					//*****Server Setting ****************************************************************************
						dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
						// Server details are copied even when the converted AuthType no longer
						// names a server, for example after "DeviceAndExtServer" has become
						// "Device".
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
						dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
						dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
						// The domain list is replaced by a new one rather than appended to, so
						// entries dest held before are dropped. After the loop it has exactly as
						// many entries as the source list, each a new object from ConvertList. An
						// empty source list gives an empty list.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
						for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
						{
							dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
						}
						//*Function Limit*****************************************************************************
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                                // Only the exact text "Off" disables a function, and any other
                                // value, "BlackOnly" and null included, enables it. Example:
                                // EnableCopy2 "BlackOnly" sets IsEnableCopy true. This differs
                                // from the user conversion in CUser, where only "All", or
                                // "BlackOnly" with the app option set, enables.
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true; }
                                if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true; }

						//********************************************************************************************
					//*********************************************************************************************
				//*****************************************************************************************************

				//*****Track Mode*************************************************************************************
					// The source type is copied first, then "UserSelect" is replaced: it becomes
					// "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise.
					// Other track types pass through.
					dest.TrackMode.TrackType = source.TrackMode.TrackType;
					if (dest.TrackMode.TrackType == "UserSelect")
					{
						if (IsNeedTrack)
						{
							dest.TrackMode.TrackType = "OnWithUserAuthentication";
						}
						else
						{
							dest.TrackMode.TrackType = "None";
						}
					}
				//********************************************************************************************
			//*****Public User *************************************************************************************
                // This block sits outside the With dest above but still writes into dest. The
                // password is copied as is.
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
                    // The total print limit and its switch are copied unchanged, and the text
                    // settings below do not touch them.
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
                //******** Bw Print Permission ***************************************************
                    // IsPrint copied here and for ColorPrint below is overwritten further down
                    // from the text settings, so only IsLimitOn and Limit survive from these
                    // copies.
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
                //*******************************************************************************
                //******** Color Print Permission ***************************************************
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
                //*******************************************************************************
                //******** ColorSend Permission ***************************************************
                    // This value is also overwritten below from the scan and fax send text
                    // settings.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;
                //*******************************************************************************
                //******** Function Limit ***************************************************

                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    // As in the server setting, five of these flags are replaced below from the
                    // text settings. Box, address manual input, scan to USB, authentication
                    // device, mobile print, USB read and web browser keep their source values.
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
					dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
					dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
					dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                        // The same "Off" rule applies as for the server setting: exactly "Off"
                        // gives false and anything else gives true.
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableScan = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableScan = true; }
                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off") { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false; } else { dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true; }

                        // Print permissions come only from the print, print-send and copy texts,
                        // and "All" in any of them takes priority over "BlackOnly". Example:
                        // EnablePrint2 "BlackOnly" with EnableCopy2 "All" gives colour and
                        // black-and-white both true. EnablePrint2 "BlackOnly" with the other two
                        // "Off" gives colour false and black-and-white true.
                        if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All"))
                        {
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly" || source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // Reached when none of the three is "All" or "BlackOnly", for example
                            // all three "Off". Both print permissions are then denied.
                            dest.PublicUserSetting.ColorPrint.IsPrint = false;
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }

                        // Sending stays allowed unless both scan and fax send are exactly "Off".
                        // Example: EnableScan2 "Off" with EnableFaxSend2 "BlackOnly" gives true.
                        // The print-related texts play no part here.
                        if ((source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off"))
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }


                //*******************************************************************************

			//*******************************************************************************************************
            return dest;
		}
#endregion

#endregion

#region  Private Functions 

#region  Convert Item 
		/// <summary>
		/// Builds a new domain entry on every call and copies Index, Entry and
		/// ActiveDirectoryDomain into it. source must not be null.
		/// </summary>
		public static bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo data = new bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			data.Index = source.Index;
            data.Entry = source.Entry;
            data.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return data;
		}
#endregion

#endregion

	}
}
