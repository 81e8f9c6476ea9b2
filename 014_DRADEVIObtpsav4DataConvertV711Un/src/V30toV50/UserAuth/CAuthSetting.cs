/*
 * Converts a V30 user-authentication setting into the V50 form, filling either an existing
 * destination object or a new one. ConvertItem walks the source section by section: edit flag,
 * common mode, auth mode with its server function limits and server setting, track mode, and the
 * public user with its print and send limits. The ConvertList overloads each build one list item:
 * a copied Active Directory domain entry, the first authentication-server entry from the server
 * setting, or an authentication-server entry from a domain entry. In every branch the
 * authentication-server list ends up with twenty entries.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.Common;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// Writes into dest when one is passed, otherwise creates it, and returns that same object,
		/// so callers can use either the ref or the return value. Nested sections such as
		/// CommonMode, AuthMode and ServerSetting are read from dest and filled in place, so they
		/// must already exist on it. The two server lists are replaced with new ones.
		/// </summary>
		public static DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(V30.CAuthSetting source, ref DataObjectV50.Device.UserAuth.CAuthSetting dest)
		{
			int i = 0;
			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.CAuthSetting();
			}
			string text;
			DataObjectV50.Device.UserAuth.CAuthSetting cAuthSetting = dest;
			cAuthSetting.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			CCommonMode commonMode = cAuthSetting.CommonMode;
			commonMode.LimitAction = source.CommonMode.LimitAction;
			commonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			commonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			CAuthMode authMode = cAuthSetting.AuthMode;
			// The auth type is kept in text because it later decides whether server entries are
			// built from the server setting.
			text = (authMode.AuthType = source.AuthMode.AuthType);
			authMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
			authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			authMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			authMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);
			CServerSetting serverSetting = authMode.ServerSetting;
			CFunctionLimit functionLimit = serverSetting.FunctionLimit;
			functionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			functionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			functionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			functionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			functionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			functionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);
			// These string levels come from the source's IsEnable flags, not from the converted
			// booleans above. On the server side there is no black-and-white level, only All or
			// Off.
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
			{
				functionLimit.EnableCopy2 = "All";
			}
			else
			{
				functionLimit.EnableCopy2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
			{
				functionLimit.EnableScan2 = "All";
			}
			else
			{
				functionLimit.EnableScan2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
			{
				functionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				functionLimit.EnablePrintSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
			{
				functionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				functionLimit.EnableFaxSend2 = "Off";
			}
			if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
			{
				functionLimit.EnablePrint2 = "All";
			}
			else
			{
				functionLimit.EnablePrint2 = "Off";
			}
			CActiveDirectoryDomainInfo dest2 = null;
			// ServerType, domains and the default domain are plain copies. DefaultServer is set
			// further down only when the auth type is Server.
			serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A new list replaces any domain list dest already held, so converting into the same
			// dest again does not append duplicates.
			serverSetting.ActiveDirectoryDomainInfoList = new CActiveDirectoryDomainInfoList();
			// Count - 1 is the inclusive upper bound. An empty source list gives -1, so the loop
			// is skipped.
			int num = ((System.Collections.CollectionBase)source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1;
			for (i = 0; i <= num; i++)
			{
				// Resetting dest2 makes ConvertList create a fresh object on each pass. Otherwise
				// every added item would be the same instance, holding the last domain's values.
				dest2 = null;
				serverSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref dest2));
			}
			// num2 is the next index to pad from. It stays 1 when no server entry is built, so
			// padding then covers indices 1 through 20.
			int num2 = 1;
			serverSetting.AuthenticationServerInfoList = new CAuthenticationServerInfoList();
			if (text == "Server")
			{
				// Each recognised server type adds the server entry at index 1 and moves num2 to
				// 2. An unrecognised type adds nothing here and leaves DefaultServer untouched.
				switch (source.AuthMode.ServerSetting.ServerType)
				{
				case "ActiveDirectory":
					serverSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					num2 = 2;
					int num3 = ((System.Collections.CollectionBase)source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList).Count - 1;
					for (i = 0; i <= num3; i++)
					{
						// At most 19 domain entries are taken, so with the server entry the list
						// holds no more than 20. Example: 3 domains add 3 entries after the server
						// entry, num2 ends at 5, and padding adds indices 5 to 20, giving 20 in
						// all. With 25 domains only 19 are added, num2 reaches 21, and no padding
						// follows. Domain entries keep their own source Index rather than num2.
						if (i < 19)
						{
							serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
							num2++;
						}
					}
					break;
				case "Nds":
					serverSetting.DefaultServer = "1";
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					num2 = 2;
					break;
				case "Ntlm":
					serverSetting.DefaultServer = "1";
					serverSetting.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting));
					num2 = 2;
					break;
				}
			}
			// Placeholder entries carry only an Index string. When num2 is 21 this check skips
			// padding entirely.
			if (num2 <= 20)
			{
				for (i = num2; i <= 20; i++)
				{
					CAuthenticationServerInfo cAuthenticationServerInfo = new CAuthenticationServerInfo();
					cAuthenticationServerInfo.Index = i.ToString();
					serverSetting.AuthenticationServerInfoList.Add(cAuthenticationServerInfo);
				}
			}
			cAuthSetting.TrackMode.TrackType = source.TrackMode.TrackType;
			// The public user's identity and tracking fields are copied as they are. Its function
			// limits follow, and unlike the server ones they have a BlackOnly level.
			CAuthUserSetting publicUserSetting = cAuthSetting.PublicUserSetting;
			publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			publicUserSetting.UserType = source.PublicUserSetting.UserType;
			publicUserSetting.Address = source.PublicUserSetting.Address;
			publicUserSetting.UserName = source.PublicUserSetting.UserName;
			publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			publicUserSetting.Password = source.PublicUserSetting.Password;
			publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			publicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			publicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			CFunctionLimit functionLimit2 = publicUserSetting.FunctionLimit;
			functionLimit2.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			functionLimit2.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			functionLimit2.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			functionLimit2.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			functionLimit2.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			functionLimit2.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
			// Print, print-send and copy levels follow the source's colour and black-and-white
			// print permissions: colour allowed gives All, and only black-and-white allowed gives
			// BlackOnly. If the feature is enabled but neither print permission is set, the field
			// keeps whatever value dest already had.
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnablePrint2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnablePrint2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnablePrintSend2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnablePrintSend2 = "Off";
			}
			// Scan and fax levels use the colour send permission instead. They fall to BlackOnly
			// whenever colour sending is not allowed.
			if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					functionLimit2.EnableScan2 = "All";
				}
				else
				{
					functionLimit2.EnableScan2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableScan2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
			{
				if (source.PublicUserSetting.ColorPrint.IsPrint)
				{
					functionLimit2.EnableCopy2 = "All";
				}
				else if (source.PublicUserSetting.BwPrint.IsPrint)
				{
					functionLimit2.EnableCopy2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableCopy2 = "Off";
			}
			if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
			{
				if (source.PublicUserSetting.ColorSend.IsSend)
				{
					functionLimit2.EnableFaxSend2 = "All";
				}
				else
				{
					functionLimit2.EnableFaxSend2 = "BlackOnly";
				}
			}
			else
			{
				functionLimit2.EnableFaxSend2 = "Off";
			}
			// The print counters are copied after the level strings. The levels above read the
			// source's permissions, not dest's, so this order does not change them.
			CTotalPrint totalPrint = publicUserSetting.TotalPrint;
			totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			totalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			CBwPrint bwPrint = publicUserSetting.BwPrint;
			bwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			bwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			CColorPrint colorPrint = publicUserSetting.ColorPrint;
			colorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			colorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			publicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);
			return dest;
		}

		/// <summary>
		/// Copies index, entry and domain into dest, creating it when null, and returns it.
		/// </summary>
		public static CActiveDirectoryDomainInfo ConvertList(V30.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}
			DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo cActiveDirectoryDomainInfo = dest;
			cActiveDirectoryDomainInfo.Index = source.Index;
			cActiveDirectoryDomainInfo.Entry = source.Entry;
			cActiveDirectoryDomainInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			return dest;
		}

		/// <summary>
		/// Builds the single entry for the configured server at index 1, marked as an entry. It is
		/// named after the Active Directory domain, the NDS tree or the NTLM domain, to match the
		/// type. For any other server type, the new entry is returned with its defaults.
		/// </summary>
		public static DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V30.Parameter.CServerSetting source)
		{
			DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo();
			DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo2 = cAuthenticationServerInfo;
			string serverType = source.ServerType;
			if (!(serverType == "ActiveDirectory"))
			{
				if (!(serverType == "Nds"))
				{
					if (serverType == "Ntlm")
					{
						cAuthenticationServerInfo2.Index = "1";
						cAuthenticationServerInfo2.IsEntryInfo = true;
						cAuthenticationServerInfo2.ServerType = "Ntlm";
						cAuthenticationServerInfo2.ServerName = source.NtlmDomain;
						cAuthenticationServerInfo2.NtlmInfo.NtlmDomain = source.NtlmDomain;
						CEnumDefine.EEditFlag enmEditFlag = cAuthenticationServerInfo2.EditFlag;
						SetEditFlag(ref enmEditFlag);
					}
				}
				else
				{
					cAuthenticationServerInfo2.Index = "1";
					cAuthenticationServerInfo2.IsEntryInfo = true;
					cAuthenticationServerInfo2.ServerType = "Nds";
					cAuthenticationServerInfo2.ServerName = source.NdsTree;
					cAuthenticationServerInfo2.NdsInfo.NdsTree = source.NdsTree;
					cAuthenticationServerInfo2.NdsInfo.NdsContext = source.NdsContext;
					CEnumDefine.EEditFlag enmEditFlag2 = cAuthenticationServerInfo2.EditFlag;
					SetEditFlag(ref enmEditFlag2);
				}
			}
			else
			{
				cAuthenticationServerInfo2.Index = "1";
				cAuthenticationServerInfo2.IsEntryInfo = true;
				cAuthenticationServerInfo2.ServerType = "ActiveDirectory";
				cAuthenticationServerInfo2.ServerName = source.ActiveDirectoryDomain;
				cAuthenticationServerInfo2.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
				CEnumDefine.EEditFlag enmEditFlag3 = cAuthenticationServerInfo2.EditFlag;
				SetEditFlag(ref enmEditFlag3);
			}
			return cAuthenticationServerInfo;
		}

		/// <summary>
		/// Maps one domain entry to an Active Directory server entry. It keeps the source index,
		/// turns Entry into IsEntryInfo with Convert.ToBoolean, and uses the domain both as the
		/// server name and as the Active Directory domain.
		/// </summary>
		public static DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V30.Parameter.CActiveDirectoryDomainInfo source)
		{
			DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo cAuthenticationServerInfo = new DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
			{
				Index = source.Index,
				IsEntryInfo = System.Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory",
				ServerName = source.ActiveDirectoryDomain
			};
			DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryInfo activeDirectoryInfo = cAuthenticationServerInfo.ActiveDirectoryInfo;
			activeDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
			CEnumDefine.EEditFlag enmEditFlag = cAuthenticationServerInfo.EditFlag;
			SetEditFlag(ref enmEditFlag);
			return cAuthenticationServerInfo;
		}

		/// <summary>
		/// Changes only a Deleted value, to Registered, in the variable passed by reference. Any
		/// other value is left as it is.
		/// </summary>
		private static void SetEditFlag(ref CEnumDefine.EEditFlag enmEditFlag)
		{
			if (enmEditFlag == CEnumDefine.EEditFlag.Deleted)
			{
				enmEditFlag = CEnumDefine.EEditFlag.Registered;
			}
		}
	}
}
