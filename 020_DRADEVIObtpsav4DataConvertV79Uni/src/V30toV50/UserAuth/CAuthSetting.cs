/*
 * Converts a version 3.0 user authentication setting object into its version 5.0 counterpart,
 * field by field. ConvertItem fills or creates the destination, copies the common, auth, tracking
 * and public user sections, and turns boolean function limits into "All", "BlackOnly" or "Off"
 * strings. It also rebuilds the authentication server list from the source server type and Active
 * Directory domains, using the ConvertList overloads. SetEditFlag raises an Appended edit flag to
 * Modified on each server entry it builds.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.UserAuth
{
	public class CAuthSetting
	{
		/// <summary>
		/// Overwrites dest in place, or fills a newly created object when dest is null, and returns
		/// that same object. Each section is read only from source, so the order of the copy blocks
		/// does not change the result.
		/// </summary>
		public static V50UserAuth.CAuthSetting ConvertItem(V30UserAuth.CAuthSetting source, ref V50UserAuth.CAuthSetting dest)
		{
			int i = 0;
            string ServAuthType;

			// Because dest is passed by ref, the caller's variable receives the new object as well
			// as the return value.
			if (dest == null)
			{
				dest = new V50UserAuth.CAuthSetting();
			}
			//ver3.0[EditFlag]
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			
			//ver3.0[CommonMode]
			dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
			dest.CommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn);
			dest.CommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn);
			
			//ver3.0[AuthMode]
            ServAuthType = source.AuthMode.AuthType;

			// ServAuthType holds this same AuthType value; only the exact string "Server" later
			// leads to real entries in the authentication server list.
			dest.AuthMode.AuthType = source.AuthMode.AuthType;
			dest.AuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn);
			dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
			dest.AuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser);
			dest.AuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin);

			//ver3.0[ServerSetting]
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend);
			dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox);

            //Function Limit
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
            {
                // The server-level string limits are two-valued: each becomes "All" when the
                // source's boolean flag is set and "Off" otherwise. "BlackOnly" never appears
                // here, unlike in the public user mapping below.
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }
            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
            }

			// Reused holder for the ref argument of the two-argument ConvertList overload.
			V50UserAuth.Parameter.CActiveDirectoryDomainInfo DistDomainInfo = null;

			//Ver4.0拡張 AD認証切り替え 2009/09/10
			dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
			dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
			dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
			dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
			dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
			dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A new list replaces any list dest already had, so calling this on an existing object
			// does not append duplicate domains.
			dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new V50UserAuth.Parameter.CActiveDirectoryDomainInfoList();
			for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
			{
				// Resetting to null makes ConvertList create a fresh object on each pass. If it
				// were kept, every pass would overwrite and re-add the same instance, and all list
				// items would end up alike.
				DistDomainInfo = null;
				dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i], ref DistDomainInfo));
			}
			//認証サーバーリスト
			int intServerCnt = 1;
			// This list always ends with 20 entries. For example, ActiveDirectory with 3 domains
			// gives entry 1, then 3 domain entries (intServerCnt 5), then 16 blank entries for
			// indexes 5 to 20. Nds or Ntlm gives 1 entry and 19 blanks. A non-Server auth type or
			// an unknown server type gives 20 blanks.
			dest.AuthMode.ServerSetting.AuthenticationServerInfoList = new V50UserAuth.Parameter.CAuthenticationServerInfoList();
			if (ServAuthType == "Server")
			{
				switch (source.AuthMode.ServerSetting.ServerType)
				{
					case "ActiveDirectory":
						// For Active Directory the default server is the source's default domain
						// value, while Nds and Ntlm use the fixed "1".
						dest.AuthMode.ServerSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							ConvertList(source.AuthMode.ServerSetting)
							);
						intServerCnt = 2;
						
						for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
						{
							// At most 19 domain entries are added, keeping the list at 20 with the
							// first server entry. With 25 domains, only the first 19 are used,
							// intServerCnt reaches 21, and no blank entries follow.
							if (i < 19)
							{
								dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
									ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i])
									);
								intServerCnt = intServerCnt + 1;
							}
						}
						break;

					case "Nds":
						// The single Nds or Ntlm server is always built with Index "1", so the
						// default points to it.
						dest.AuthMode.ServerSetting.DefaultServer = "1";

						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							ConvertList(source.AuthMode.ServerSetting)
							);
						intServerCnt = 2;
						break;

					case "Ntlm":
						dest.AuthMode.ServerSetting.DefaultServer = "1";

						dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(
							ConvertList(source.AuthMode.ServerSetting)
							);
						intServerCnt = 2;
						break;
				}
			}

			// intServerCnt is the next free index. It exceeds 20 only when 19 domain entries were
			// added.
			if (intServerCnt <= 20)
			{
				for (i = intServerCnt; i <= 20; i++)
				{
					V50UserAuth.Parameter.CAuthenticationServerInfo srvInfo = new V50UserAuth.Parameter.CAuthenticationServerInfo();

					// Blank entries get only their index. All other fields keep the defaults of a
					// new CAuthenticationServerInfo.
					srvInfo.Index = i.ToString();
					dest.AuthMode.ServerSetting.AuthenticationServerInfoList.Add(srvInfo);
				}
			}


			//ver3.0[TrackMode]
			dest.TrackMode.TrackType = source.TrackMode.TrackType;
			
			//ver3.0[PublicUserSetting]
			dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
			dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
			dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
			dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
			dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
			dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
			dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
			dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
			dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
			dest.PublicUserSetting.FunctionLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint);
			dest.PublicUserSetting.FunctionLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan);
			dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy);
			dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend);
			dest.PublicUserSetting.FunctionLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox);
            //Function Limit:Print
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
            {
                // The print mode comes from the source's color and black-and-white print flags:
                // color wins as "All", then black-and-white gives "BlackOnly". If print is enabled
                // but neither flag is set, EnablePrint2 keeps whatever value dest already had.
                // PrintSend and Copy follow the same rule.
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
            }
            //Function Limit:PrintSend
            if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
            }
            //Function Limit:Scan
            if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
            {
                // Scan and FaxSend use the source's ColorSend flag instead. They have no unchanged
                // case: an enabled function is "All" with color send and "BlackOnly" without it.
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
            }
            //Function Limit:Copy
            if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
            {
                if (source.PublicUserSetting.ColorPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                }
                else if (source.PublicUserSetting.BwPrint.IsPrint)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
            }
            //Function Limit:FaxSend
            if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
            {
                if (source.PublicUserSetting.ColorSend.IsSend)
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                }
                else
                {
                    dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                }
            }
            else
            {
                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
            }


			// These counters and flags come from source, so copying them after the function limit
			// strings does not affect the choices made above.
			dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
			dest.PublicUserSetting.TotalPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn);
			dest.PublicUserSetting.BwPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn);
			dest.PublicUserSetting.BwPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print);
			dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;
			dest.PublicUserSetting.ColorPrint.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn);
			dest.PublicUserSetting.ColorPrint.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print);
			dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;
			dest.PublicUserSetting.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send);


			// Same reference as the ref argument, newly created or not.
			return dest;
		}

		/// <summary>
		/// リスト移行
		/// </summary>
		/// <param name="source">移行前オブジェクト</param>
		/// <param name="dest">移行先オブジェクト</param>
		/// <returns>移行したオブジェクト</returns>
		/// <remarks></remarks>
		public static V50UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V30UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref V50UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
		{
			// Like ConvertItem, this fills a caller-supplied object or creates one and passes it
			// back through ref. It copies only Index, Entry and the domain name.
			if (dest == null)
			{
				dest = new V50UserAuth.Parameter.CActiveDirectoryDomainInfo();
			}
			//ver3.0[ActiveDirectoryDomainInfoList]
			dest.Index = source.Index;
			dest.Entry = source.Entry;
			dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

			return dest;
		}
		/// <summary>
		/// CServerSetting → CAuthenticationServerInfo 
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static V50UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V30UserAuth.Parameter.CServerSetting source)
		{
			// This builds the first authentication server entry from the source's flat server
			// settings. Its index is always "1" for the three known server types.
			V50UserAuth.Parameter.CAuthenticationServerInfo dist = new V50UserAuth.Parameter.CAuthenticationServerInfo();

			// For any other ServerType string, the object is returned with only its constructor
			// defaults, and SetEditFlag is not applied. ConvertItem calls this only inside
			// matching switch cases.
			switch (source.ServerType)
			{
				case "ActiveDirectory":
					dist.Index = "1";
					dist.IsEntryInfo = true;
					dist.ServerName = source.ActiveDirectoryDomain;
					dist.ServerType = "ActiveDirectory";
					dist.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

					//ver3.0項目
					V50Common.CEnumDefine.EEditFlag ADEditFlag = dist.EditFlag;
					// C# cannot pass a property by ref, so the edit flag is copied to a local,
					// adjusted, then written back. The same pattern repeats in each case below.
					SetEditFlag(ref ADEditFlag);
					dist.EditFlag = ADEditFlag;
					break;
				case "Nds":
					dist.Index = "1";
					dist.IsEntryInfo = true;
					dist.ServerType = "Nds";
					dist.ServerName = source.NdsTree;
					dist.NdsInfo.NdsTree = source.NdsTree;
					dist.NdsInfo.NdsContext = source.NdsContext;

					//ver3.0項目
					V50Common.CEnumDefine.EEditFlag NDSEditFlag = dist.EditFlag;
					SetEditFlag(ref NDSEditFlag);
					dist.EditFlag = NDSEditFlag;
					break;
				case "Ntlm":
					dist.Index = "1";
					dist.IsEntryInfo = true;
					dist.ServerType = "Ntlm";
					dist.ServerName = source.NtlmDomain;
					dist.NtlmInfo.NtlmDomain = source.NtlmDomain;
					//ver3.0項目
					V50Common.CEnumDefine.EEditFlag NTMLEditFlag = dist.EditFlag;
					SetEditFlag(ref NTMLEditFlag);
					dist.EditFlag = NTMLEditFlag;
					break;
			}

			return dist;
		}

		/// <summary>
		/// CActiveDirectoryDomainInfo → CAuthenticationServerInfo 
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static V50UserAuth.Parameter.CAuthenticationServerInfo ConvertList(V30UserAuth.Parameter.CActiveDirectoryDomainInfo source)
		{
			// Unlike the blank and first-server entries, the index here is the source domain's own
			// Index, not its position in the list. The nested ActiveDirectoryInfo initializer has
			// no new, so it sets the domain on the object the property already holds.
			V50UserAuth.Parameter.CAuthenticationServerInfo dist = new V50UserAuth.Parameter.CAuthenticationServerInfo
			{
				Index = source.Index,
				IsEntryInfo = System.Convert.ToBoolean(source.Entry),
				ServerType = "ActiveDirectory", 
				ServerName = source.ActiveDirectoryDomain, 
				ActiveDirectoryInfo = { ActiveDirectoryDomain = source.ActiveDirectoryDomain }
			};

			// As in the other overload, an Appended default becomes Modified, while any other flag
			// value stays as it is.
			V50Common.CEnumDefine.EEditFlag ADEditFlag = dist.EditFlag;
			SetEditFlag(ref ADEditFlag);
			dist.EditFlag = ADEditFlag;

            return dist;
		}

		/// <summary>
		/// 編集フラグ設定(追加=>変更)
		/// </summary>
		/// <param name="enmEditFlag"></param>
		/// <remarks></remarks>
		private static void SetEditFlag(ref V50Common.CEnumDefine.EEditFlag enmEditFlag)
		{
			// Only Appended is changed. Every other EEditFlag value passes through untouched.
			if (enmEditFlag == V50Common.CEnumDefine.EEditFlag.Appended)
			{
				enmEditFlag = V50Common.CEnumDefine.EEditFlag.Modified;
			}
		}
	}
}
