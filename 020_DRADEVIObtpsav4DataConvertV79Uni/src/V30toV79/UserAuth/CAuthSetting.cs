/*
 * Converts a device's V30 user-authentication settings into the V79 model. ConvertItem copies the
 * common mode, auth mode, track mode and public-user settings field by field. It derives the V79
 * "All"/"BlackOnly"/"Off" permission strings from the V30 flags and rebuilds the Active Directory
 * domain list. It then builds the authentication server list from the ConvertList overloads and
 * pads it with blank numbered entries to twenty. Server entries built from source data have a
 * Registered edit flag promoted to Modified.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth
{
	/// <summary>
	/// Stateless: every member is static and all working data lives in parameters and locals.
	/// </summary>
	public class CAuthSetting
	{
		/// <summary>
		/// Fills dest, allocating it when null, and returns that same object, so a caller can pass
		/// an existing V79 setting to overwrite or null to get a new one. Source and its
		/// CommonMode, AuthMode, ServerSetting, TrackMode and PublicUserSetting parts are read
		/// without null checks. IsMonochrome affects only the public-user print, print-send and
		/// copy strings.
		/// </summary>
		public static v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(v3.DataObjectV30.Device.UserAuth.CAuthSetting source, ref v4.DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsMonochrome)
		{
			int i;
			string TMP;
			string TypeName;
			int intStartIndex;
			v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo info = null;
			int NoCnt;
			int k;
			if ((dest == null))
			{
				dest = new v4.DataObjectV79.Device.UserAuth.CAuthSetting();
			}
			dest.EditFlag = v4.DataConvertV79.UnityToUnity.V30toV79.Common.CCommon.GetEditFlag(source.EditFlag);
			dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
			dest.CommonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			dest.CommonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			// The auth type is captured as a string before any copying; later only the value
			// "Server" lets real entries into the authentication server list.
			TMP = Convert.ToString(source.AuthMode.AuthType);
			dest.AuthMode.AuthType = source.AuthMode.AuthType;
			dest.AuthMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn);
			dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			dest.AuthMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			dest.AuthMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// The V79 string forms come from the source IsEnable properties, not from the booleans
			// just converted above: true gives "All" and false gives "Off".
			if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
			}
			else if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == false))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
			}
			if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
			}
			else if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == false))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
			}
			if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
			}
			else if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == false))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
			}
			if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
			}
			else if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == false))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
			}
			if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
			}
			else if ((source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == false))
			{
				dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
			}
			info = null;
			dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// The domain list is always replaced by a new list, so entries left in a reused dest
			// do not carry over.
			dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
			for (i = 0; (i <= (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)); i++)
			{
				// Resetting info makes ConvertList allocate a fresh object for each entry; without
				// it, every Add after the first would overwrite and re-add the same instance.
				info = null;
				dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref info));
			}
			// NoCnt is the first index the padding loop fills; it stays 1 when no server entry is
			// added, including when the auth type is "Server" but the server type matches no
			// branch.
			NoCnt = 1;
			dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfoList();
			if ((TMP == "Server"))
			{
				TypeName = source.AuthMode.ServerSetting.ServerType;
				// The primary entry comes from the server-level setting, followed by one entry per
				// domain-info item. NoCnt ends at 2 plus the number of domains added.
				if ((TypeName == "ActiveDirectory"))
				{
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
					NoCnt = 2;
					intStartIndex = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1;
					for (k = 0; (k <= intStartIndex); k++)
					{
						// k starts at 0, so the break keeps items 0 to 18; with the primary that
						// caps real entries at 20. For example, 25 domains give 19 domain entries
						// and NoCnt 21.
						if ((k >= 19))
						{
							break;
						}
						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[k]));
						NoCnt = (NoCnt + 1);
					}
				}
				else if ((TypeName == "Nds"))
				{
					// Nds and Ntlm contribute only the single primary entry, so padding starts at
					// index 2.
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
					NoCnt = 2;
				}
				else if ((TypeName == "Ntlm"))
				{
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting));
					NoCnt = 2;
				}
			}
			// Pads with blank entries from NoCnt through 20, so the list ends with 20 entries in
			// every branch. Ntlm gives 1 real entry plus indices 2 to 20. Three AD domains give 4
			// real entries plus 5 to 20. A non-server auth type gives 1 to 20. Nineteen or more
			// domains make NoCnt 21 and skip padding.
			if ((NoCnt <= 20))
			{
				for (i = NoCnt; (i <= 20); i++)
				{
					// Each padding slot is a separate new object whose Index is the loop number as
					// a string.
					v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo serverInfo = new v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo();
					serverInfo.Index = Convert.ToString(i);
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(serverInfo);
				}
			}
			dest.TrackMode.TrackType = source.TrackMode.TrackType; ;
			dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
			dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
			dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
			dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
			dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			dest.PublicUserSetting.FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			dest.PublicUserSetting.FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			// Fax send and scan use the colour-send flag regardless of IsMonochrome. Enabled with
			// colour send on gives "All", enabled with it off gives "BlackOnly", and disabled
			// gives "Off".
			if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true))
			{
				if ((source.PublicUserSetting.ColorSend.IsSend == true))
				{
					dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
				}
				else if ((source.PublicUserSetting.ColorSend.IsSend == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
				}
			}
			else if ((source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == false))
			{
				dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
			}
			if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == true))
			{
				if ((source.PublicUserSetting.ColorSend.IsSend == true))
				{
					dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
				}
				else if ((source.PublicUserSetting.ColorSend.IsSend == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
				}
			}
			else if ((source.PublicUserSetting.FunctionLimit.IsEnableScan == false))
			{
				dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
			}
			// On a colour device, print, print-send and copy become "All" when colour printing is
			// allowed, otherwise "BlackOnly" when black-and-white printing is, and "Off" when the
			// function is disabled. If a function is enabled but neither print flag is true, its
			// string keeps whatever dest already held.
			if ((IsMonochrome == false))
			{
				if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
				{
					if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
					}
					else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
					}
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
				}
				if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
				{
					if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
					}
					else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
					}
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
				}
				if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
				{
					if ((source.PublicUserSetting.ColorPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
					}
					else if ((source.PublicUserSetting.BwPrint.IsPrint == true))
					{
						dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
					}
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
				}
			}
			else if ((IsMonochrome == true))
			{
				// On a monochrome device there is no colour distinction, so copy, print and
				// print-send are each just "All" or "Off".
				if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == true))
				{
					dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnableCopy == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
				}
				if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == true))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnablePrint == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
				}
				if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
				}
				else if ((source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == false))
				{
					dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
				}
			}
			// These counters are written after the strings above; the order does not matter
			// because the derivation reads only source values.
			dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			dest.PublicUserSetting.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			dest.PublicUserSetting.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			dest.PublicUserSetting.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			dest.PublicUserSetting.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			dest.PublicUserSetting.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			dest.PublicUserSetting.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
			return dest;
		}

		/// <summary>
		/// Copies index, entry and domain into dest, creating it when null, and returns that same
		/// object. The caller's loop passes null each time to get a distinct instance.
		/// </summary>
		public static v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			if ((dest == null))
			{
				dest = new v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}
			dest.Index = source.Index;
			dest.Entry = source.Entry;
			dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

		/// <summary>
		/// Builds the primary server entry from the server-level setting. ActiveDirectory and Ntlm
		/// get Index "1", are marked as entries and take their server name from the matching
		/// domain. Nds only sets IsEntryInfo false, leaving the rest at defaults. Any other type
		/// returns an untouched default object.
		/// </summary>
		public static v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting source)
		{
			v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo info = new v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			// Each handled case copies the edit flag into a local because C# cannot pass a
			// property by ref, then writes the possibly promoted value back.
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					info.Index = "1";
					info.IsEntryInfo = true;
					info.ServerName = source.ActiveDirectoryDomain;
					info.ServerType = "ActiveDirectory";
					info.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
					{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
					break;
				case "Nds":
					info.IsEntryInfo = false;
					{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
					break;
				case "Ntlm":
					info.Index = "1";
					info.IsEntryInfo = true;
					info.ServerType = "Ntlm";
					info.ServerName = source.NtlmDomain;
					info.NtlmInfo.NtlmDomain = source.NtlmDomain;
					{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
					break;
			}
			;
			return info;

		}

		/// <summary>
		/// Turns one V30 domain-info item into a V79 server entry that keeps the item's own Index.
		/// Entry goes through Convert.ToBoolean, which throws if the value cannot be converted.
		/// </summary>
		public static v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// The nested ActiveDirectoryInfo initializer has no new, so it sets the domain on the
			// object the property already holds rather than replacing it.
			v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo info = new v4.DataObjectV79.Device.UserAuth.Parameter.CAuthenticationServerInfo
			{
				Index = source.Index,
				IsEntryInfo = Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain,
				ActiveDirectoryInfo =
				{
					ActiveDirectoryDomain = source.ActiveDirectoryDomain
				}
			};
			{ var refEditFlag = info.EditFlag; SetEditFlag(ref refEditFlag); info.EditFlag = refEditFlag; }
			return info;
		}

		/// <summary>
		/// Only Registered changes, becoming Modified; every other value passes through unchanged.
		/// </summary>
		private static void SetEditFlag(ref v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			if (enmEditFlag == v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered)
			{
				enmEditFlag = v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
			}
			return;
		}
	}
}
