/*
 * Converts one V79 user authentication setting into its V611 form. ConvertItem copies the common
 * mode, the auth mode with its server settings and function limits, the track mode and the public
 * user settings, field by field, into dest. Each Active Directory domain entry goes through
 * ConvertList, which builds a new V611 entry. Two values are derived rather than copied. The auth
 * type "DeviceAndExtServer" is narrowed, and the track type "UserSelect" is remapped according to
 * the IsNeedTrack argument. The server function-limit booleans are first copied and then
 * recomputed from the source's string settings.
 */
#region  Imports 


#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Common;

	/// <summary>
	/// CAuthSetting
	/// </summary>
	/// <remarks></remarks>
	/// <history>
	/// </history>
	public class CAuthSetting
	{

#region  Constructor 


#endregion

#region  Public Method 
		/// <summary>
		/// Convert Object.
		/// </summary>
		/// <param name="source">Source object.</param>
		/// <param name="dest">Destination object.</param>
		/// <returns>Destination Object</returns>
		/// <remarks></remarks>
		/// <history>
		/// </history>
		public static DataObjectV611.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref DataObjectV611.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
		{
			// index is reused as the loop counter for the domain list below.
			int index = 0;
			// dest is passed by ref, so when the caller passes null it receives the new object
			// through its variable. When dest is supplied, it is written into in place, and any
			// field not assigned below keeps its earlier value. source is read without null
			// checks, so it and its nested objects must be non-null.
			if (dest == null)
			{
				dest = new DataObjectV611.Device.UserAuth.CAuthSetting();
			}


				//CommonMode
					dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
					// Nested objects of dest such as CommonMode, AuthMode, ServerSetting,
					// TrackMode and PublicUserSetting are never created here. Each must already
					// exist on dest, or these assignments throw.
					dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
					dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;
                //AuthMode
                    // "DeviceAndExtServer" becomes "Device". Every other auth type,
                    // "DeviceAndServer" included, is copied unchanged.
                    if (source.AuthMode.AuthType == "DeviceAndServer")
                    {
                        // This branch writes the same value as the final else branch. For example,
                        // "DeviceAndServer" stays "DeviceAndServer".
                        dest.AuthMode.AuthType = ((string)(source.AuthMode.AuthType));
                    }
                    else if (source.AuthMode.AuthType == "DeviceAndExtServer")
                    {
                        // For example, a source AuthType of "DeviceAndExtServer" gives a dest
                        // AuthType of "Device".
                        dest.AuthMode.AuthType = "Device";
                    }
                    else
                    {
                        // A null AuthType reaches this branch, because string == does not throw on
                        // null, so null is copied as null.
                        dest.AuthMode.AuthType = ((string)(source.AuthMode.AuthType));

                    }
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
					dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
					dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
					// The remaining auth-mode flags are copied as they stand, with no mapping
					// between versions.
					dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

					//ServerSetting
						dest.AuthMode.ServerSetting.ServerType = ((string)(source.AuthMode.ServerSetting.ServerType));
						dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
						dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
						dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
						dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
						dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
						// The domain names and the default domain are copied without being checked
						// against the domain list built below.
						dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
						//ActiveDirectoryDomainInfoList
						dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
						// The domain list is rebuilt entry by entry in source order. The source
						// list must not be Nothing because Count is read.
						for (index = 0; index <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; index++)
						{
							// Each entry is converted into a new object, so the dest list holds no
							// references to source entries. For example, a source list of three
							// domains gives a dest list of three, in the same order.
							dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[index]));
						}

						//FunctionLimit
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
							// These booleans are provisional. IsEnablePrint, IsEnablePrintSend,
							// IsEnableCopy, IsEnableScan and IsEnableFaxSend are assigned again
							// below.
							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;

							dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
							dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            // The booleans not rewritten below, such as IsEnableBox,
                            // IsEnableScanToUsb and IsEnableMobilePrint, keep the copied source
                            // value.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;


                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload;

                            // This step must stay after the boolean copies above. It overwrites
                            // IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan and
                            // IsEnableFaxSend from the V72 string settings. Any value other than
                            // "Off", Nothing included, gives True. For example, EnableCopy2 =
                            // "BlackOnly" gives IsEnableCopy = True.
                            DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit oFunctionLimit_des = default(DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit);

                            // oFunctionLimit_des refers to the source's function-limit object, not
                            // to dest. The checks below read V79 settings and change nothing on
                            // the source.
                            oFunctionLimit_des = source.AuthMode.ServerSetting.FunctionLimit;

                            // The comparison is exact and case-sensitive. For example, "off" or
                            // "OFF" counts as not "Off" and gives True.
                            if (oFunctionLimit_des.EnablePrint2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = true;

                            }

                            // PrintSend follows the same rule, with its own source string, and
                            // does not depend on the print result above.
                            if (oFunctionLimit_des.EnablePrintSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = true;

                            }

                            // Copy is derived only from EnableCopy2. For example, EnableCopy2 =
                            // "Off" gives False even if the copied IsEnableCopy was True.
                            if (oFunctionLimit_des.EnableCopy2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = true;

                            }


                            // Scan and FaxSend use the same rule. Unlike the print-type settings,
                            // they are not passed through a colour conversion here.
                            if (oFunctionLimit_des.EnableScan2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = true;

                            }

                            if (oFunctionLimit_des.EnableFaxSend2 == "Off")
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = false;
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = true;

                            }



                //TrackMode
                    // The source track type is copied first, and then only "UserSelect" is
                    // remapped according to IsNeedTrack. All other values pass through unchanged.
                    dest.TrackMode.TrackType = source.TrackMode.TrackType;
                    // The test reads dest after the copy, so it sees the source value. For
                    // example, "UserSelect" with IsNeedTrack False gives "None", and any other
                    // value, null included, passes through unchanged.
                    if (dest.TrackMode.TrackType == "UserSelect")
                    {
                        if (IsNeedTrack)
                        {
                            // IsNeedTrack is the only input that decides between the two results
                            // for "UserSelect". Nothing else in source is consulted.
                            dest.TrackMode.TrackType = "OnWithUserAuthentication";
                        }
                        else
                        {
                            dest.TrackMode.TrackType = "None";
                        }
                    }


				//Public User Settings
					// Public user fields are copied one by one, including the password and the
					// page limits.
					dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
					// The public user block has no null checks, so PublicUserSetting must exist on
					// both source and dest.
					dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
					dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
					dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
					dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
					// OverWritePassword and Password are copied as they stand, with no
					// transformation between versions.
					dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
					dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
					dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
					dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
					dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;
					//TotalPrint
						dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
						// Page limits are copied as raw values, without range checks. A limit is
						// kept even when its IsLimitOn flag is False.
						dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;
					//BwPrint
						dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
						dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
						// Black-and-white and colour limits are copied independently of
						// TotalPrint, so no consistency between them is enforced here.
						dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
					//ColorPrint
						dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
						dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
						dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
					//ColorSend
					dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    //FunctionLimit

                        dest.PublicUserSetting.FunctionLimit.EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint;
                        // For the public user, the Enable* settings are copied directly. They are
                        // not derived into IsEnable* booleans as for the server function limit.
                        dest.PublicUserSetting.FunctionLimit.EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan;
                        dest.PublicUserSetting.FunctionLimit.EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy;
                        dest.PublicUserSetting.FunctionLimit.EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        // The public user's IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                        // IsEnableCopy and IsEnableFaxSend fields are not assigned in this method.
                        // On a supplied dest they keep their earlier values.
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;

                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        // Like the server block, the newer device-feature flags are copied one to
                        // one.
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;



			// The returned object is the same instance the caller now holds through dest, so
			// either can be used.
			return dest;

		}

        /// <summary>
        /// Copies one Active Directory domain entry into a new V611 object.
        /// </summary>
        public static DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new object is always created here, so unlike ConvertItem there is no destination
            // to reuse.
            DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

                // Index is copied from source rather than taken from the list position. A dest
                // entry's Index can therefore differ from its place in
                // ActiveDirectoryDomainInfoList.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;


            // Only Index, Entry and ActiveDirectoryDomain are set. Any other field of the new
            // entry keeps its constructor default.
            return dest;
        }
#endregion

	}

}
