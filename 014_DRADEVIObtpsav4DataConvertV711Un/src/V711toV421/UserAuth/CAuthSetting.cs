/*
 * Copies a V711 user-authentication setting into a V421 one property by property, through
 * ConvertItem, with ConvertList copying each Active Directory domain entry. ConvertItem goes in a
 * fixed order: common mode, then auth mode with its combined types remapped, then server settings
 * and their domain list, then function limits, then track type, then the public user. Within the
 * server and public-user sections, the boolean function limits are copied first and then
 * recomputed from the matching string settings, so the order of those blocks matters. dest is
 * written into in place. Its nested objects are assigned to but never created here, except the
 * domain list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.UserAuth
{
	/// <summary>
	/// Holds no state. Both methods are static and build or fill their results only from their
	/// arguments.
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// Fills dest in place, creating it only when Nothing. IsNeedTrack decides how a
		/// "UserSelect" track type is carried over. CommonMode, AuthMode, ServerSetting, TrackMode
		/// and PublicUserSetting on the source are read without null checks.
		/// </summary>
		public static DataObjectV421.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV711.Device.UserAuth.CAuthSetting source, ref DataObjectV421.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// A dest passed in by the caller is reused as it is, so any of its properties not
			// assigned below keep their earlier values.
			if (dest == null)
			{
				dest = new DataObjectV421.Device.UserAuth.CAuthSetting();
			}

			//CommonMode
				dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
				dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
				dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

			//AuthMode
				// Combined modes are not copied as they stand: "DeviceAndServer" falls back to the
				// source's DefaultAuthType and "DeviceAndExtServer" becomes "Device". Any other
				// value is copied unchanged.
				if (source.AuthMode.AuthType == "DeviceAndServer")
				{
					// The default is taken as it stands and not checked again. For example,
					// AuthType "DeviceAndServer" with DefaultAuthType "Server" gives "Server", and
					// a combined value stored in DefaultAuthType would pass through unchanged.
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

                dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
				dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

				//ServerSetting
					dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
					dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
					dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
					dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
					dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
					dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
					dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;


					//ActiveDirectoryDomainInfoList
					dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
					int idx = 0;
					// The domain list is replaced with a new one, with entries kept in source
					// order. An empty source leaves it empty.
					for (idx = 0; idx <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; idx++)
					{
						// Each entry goes through ConvertList, so the new list holds new V421
						// objects and not the source's entries.
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[idx]));
					}

					//FunctionLimit
						// The Print, Scan, PrintSend, Copy and FaxSend values set here are
						// overwritten by the string settings further down. Only Box, ScanToUsb and
						// AddressManualInput keep these copied values.
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
						dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                        //for C554,C454,C364,C284,C224
                        //FunctionLimit
                            //EnablePrint
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 == "Off")
                            {
                                // Only the exact value "Off" disables a function. Any other value,
                                // including an empty or missing string, enables it.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                // For example, EnablePrint2 "All" and "BlackOnly" both end here as
                                // True. The server limit is a plain boolean, so the difference
                                // between the two levels is not carried over.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;
                            }
                            //EnablePrintSend
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;
                            }
                            //EnableCopy
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;
                            }
                            //EnableScan
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;
                            }
                            //EnableFaxSend
                            if (source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;
                            }
                        // End C364,C284,C224 ---------------------------

                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                // For example, "UserSelect" becomes "OnWithUserAuthentication" when IsNeedTrack is
                // True and "None" otherwise. Every other track type is copied unchanged.
                if (dest.TrackMode.TrackType == "UserSelect")
                {
                    // IsNeedTrack is read only here, and only for the "UserSelect" type. With any
                    // other track type the flag has no effect on the result.
                    if (IsNeedTrack)
                    {
                        dest.TrackMode.TrackType = "OnWithUserAuthentication";
                    }
                    else
                    {
                        dest.TrackMode.TrackType = "None";
                    }
                }


            //2015.10.06 AAe-9820で追加----------------------------------------------------
                dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                // These identity and tracking fields are copied verbatim, with none of the
                // remapping that AuthType and TrackType get.
                dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                //Total
                    dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                    // The Limit and IsLimitOn values copied here and for BwPrint and ColorPrint
                    // are never touched again. Only IsPrint and ColorSend.IsSend are recomputed
                    // later.
                    dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                //BW (mono)
                    dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                    dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                    dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                //Color
                    dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                    dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                    dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                //ColorSend
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                //FunctionLimit
                    // As with the server function limit, Print, Scan, PrintSend, Copy and FaxSend
                    // are overwritten below by the string settings. Box, AddressManualInput and
                    // ScanToUsb keep the copied values.
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                    dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                    dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                    dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                    dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;

                    //for C554,C454,C364,C284,C224 convert
                        if (source.PublicUserSetting.FunctionLimit.EnablePrint2 == "Off")
                        {
                            // Same "Off" rule as for the server function limit: anything other
                            // than exactly "Off" enables the function.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = true;
                        }

                        if (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = true;
                        }

                        // These branches run after BwPrint and ColorPrint were copied, so they
                        // replace the copied IsPrint values. "All" is tested before "BlackOnly",
                        // so a mix of the two takes the first branch.
                        if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "All") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "All") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "All"))
                        {
                            //印刷、送信、コピーのどれかがオールならパブリックユーザはカラー、モノクロ印刷を有効にする
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else if ((source.PublicUserSetting.FunctionLimit.EnablePrint2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnablePrintSend2 == "BlackOnly") || (source.PublicUserSetting.FunctionLimit.EnableCopy2 == "BlackOnly"))
                        {
                            //印刷、送信、コピーのどれかがモノクロのみならパブリックユーザはカラー、モノクロ印刷を有効にする
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            // This branch sets the same values as the "All" branch, so for the
                            // public user the print levels only change the outcome when none of
                            // the three is "All" or "BlackOnly".
                            dest.PublicUserSetting.BwPrint.IsPrint = true;
                        }
                        else
                        {
                            // For example, print, print-send and copy all set to "Off", or all
                            // Nothing, reach this branch. Colour printing stays True and
                            // black-and-white printing becomes False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = true;
                            dest.PublicUserSetting.BwPrint.IsPrint = false;
                        }
                        // Color sending is turned off only when both scan and fax are "Off". For
                        // example, Scan2 "Off" with FaxSend2 "On" still sets IsSend True,
                        // replacing the value copied earlier.
                        if (source.PublicUserSetting.FunctionLimit.EnableScan2 == "Off" && source.PublicUserSetting.FunctionLimit.EnableFaxSend2 == "Off")
                        {
                            //スキャン及びFAXのどちらも無効ならパブリックユーザはカラー送信を無効にする
                            dest.PublicUserSetting.ColorSend.IsSend = false;
                        }
                        else
                        {
                            dest.PublicUserSetting.ColorSend.IsSend = true;
                        }
            //------------------------------------------------------------------------------

            return dest;
        }

        //ActiveDirectoryDomainInfoList
        public static DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Copies one domain entry and keeps its Index, so entry positions survive the
            // conversion.
            DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index is copied instead of being taken from the entry's list position, so any
                // gaps or ordering in the source's Index values carry over as they are.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }
    }
}
