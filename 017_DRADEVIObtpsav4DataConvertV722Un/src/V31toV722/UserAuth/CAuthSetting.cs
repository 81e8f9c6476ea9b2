/*
 * Converts a V3.1 user-authentication device setting into the V7.22 form, filling either the
 * target the caller passes or a new one. ConvertItem copies the common mode, authentication mode,
 * server, tracking and public-user settings field by field. It converts flag values through
 * CCommon and derives the string-valued per-function limits from the source switches. The
 * ConvertList overloads build single Active Directory domain entries and authentication-server
 * entries, and SetEditFlag turns an Added edit flag into Registered on each built server entry. In
 * every branch the authentication-server list ends with exactly twenty entries, padded with blank
 * ones.
 */
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.Common;
using DevUserAuthV722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DevCommonV722 = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.UserAuth 
{
	/// <summary>
	/// ユーザー認証 - DeviceData-CAuthSettingを変換用の静的クラスです。
	/// </summary>
	public class CAuthSetting 
	{
		#region
		/// <summary>
		/// 変換機能
		/// </summary>
		/// <param name="source">DeviceData変換元クラス</param>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.CAuthSetting ConvertItem( DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting source, 
																ref DevUserAuthV722.CAuthSetting dest )
		{
			// カウンター
			int intNo;

			// 共通ラベル
			string strLabel;
			
#region DeviceData
			// 構造体の初期化
			if (dest == null)
				dest = new DevUserAuthV722.CAuthSetting();


			// 編集フラグ
			dest.EditFlag = CCommon.GetEditFlag( source.EditFlag );

			// コモンモード設定
			DevUserAuthV722.Parameter.CCommonMode	objDestCommonMode = dest.CommonMode;
			// The CommonMode object already held by dest is filled in place rather than replaced,
			// and the same holds for every nested object below, so a reused dest keeps any field
			// this method does not assign.
			objDestCommonMode.LimitAction			= source.CommonMode.LimitAction;
			objDestCommonMode.IsNoAuthPrintOn		= CCommon.ChengeBoolean( source.CommonMode.NoAuthPrintOn  );
			objDestCommonMode.IsNoAuthPullScanOn	= CCommon.ChengeBoolean( source.CommonMode.NoAuthPullScanOn  );
			
			//利用者ユーザーモード設定
			DevUserAuthV722.Parameter.CAuthMode	objDestAuthMode	= dest.AuthMode;
			// The authentication type is kept in strLabel because later, only when it equals
			// "Server", authentication-server entries are built from the server setting.
			strLabel								= source.AuthMode.AuthType;
			objDestAuthMode.AuthType				= source.AuthMode.AuthType;
			objDestAuthMode.IsListOn				= CCommon.ChengeBoolean( source.AuthMode.ListOn  );
			objDestAuthMode.AssignedAuthUser		= source.AuthMode.AssignedAuthUser;
			objDestAuthMode.IsPublicUser			= CCommon.ChengeBoolean( source.AuthMode.PublicUser );
			objDestAuthMode.IsBoxAdmin				= CCommon.ChengeBoolean( source.AuthMode.BoxAdmin  );
			
			//サーバー設定
			DevUserAuthV722.Parameter.CServerSetting objDestAuthSetting		= objDestAuthMode.ServerSetting;
			// This FunctionLimit belongs to the server setting under the authentication mode, not
			// to the public user; its boolean switches come from the source values through
			// CCommon.ChengeBoolean.
			DevUserAuthV722.Parameter.CFunctionLimit objDestNasFunctionLimit	= objDestAuthSetting.FunctionLimit;
			objDestNasFunctionLimit.IsEnablePrint								= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnablePrint  );
			objDestNasFunctionLimit.IsEnableScan								= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnableScan  );
			objDestNasFunctionLimit.IsEnableFaxSend								= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend  );
			objDestNasFunctionLimit.IsEnableCopy								= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnableCopy  );
			objDestNasFunctionLimit.IsEnablePrintSend							= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend  );
			objDestNasFunctionLimit.IsEnableBox									= CCommon.ChengeBoolean( source.AuthMode.ServerSetting.FunctionLimit.EnableBox  );
			// Each string limit ending in 2 follows the matching source IsEnable flag: true gives
			// "All" and false gives "Off"; "BlackOnly" is never produced here, unlike the
			// public-user limits below.
			if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy  )
			{
				objDestNasFunctionLimit.EnableCopy2 = "All";
			}
			else
			{
				objDestNasFunctionLimit.EnableCopy2 = "Off";
			}
			if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan  )
			{
				objDestNasFunctionLimit.EnableScan2 = "All";
			}
			else
			{
				objDestNasFunctionLimit.EnableScan2 = "Off";
			}
			if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend  )
			{
				objDestNasFunctionLimit.EnablePrintSend2 = "All";
			}
			else
			{
				objDestNasFunctionLimit.EnablePrintSend2 = "Off";
			}
			if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend  )
			{
				objDestNasFunctionLimit.EnableFaxSend2 = "All";
			}
			else
			{
				objDestNasFunctionLimit.EnableFaxSend2 = "Off";
			}
			if ( source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint  )
			{
				objDestNasFunctionLimit.EnablePrint2 = "All";
			}
			else
			{
				objDestNasFunctionLimit.EnablePrint2 = "Off";
			}
			
			// CServerSettingへの編集
			DevUserAuthV722.Parameter.CActiveDirectoryDomainInfo objDestDomain = null;
			// Server type, domain, tree, context and password fields are copied unchanged, with no
			// conversion.
			objDestAuthSetting.ServerType					= source.AuthMode.ServerSetting.ServerType;
			objDestAuthSetting.ActiveDirectoryDomain		= source.AuthMode.ServerSetting.ActiveDirectoryDomain;
			objDestAuthSetting.NtlmDomain					= source.AuthMode.ServerSetting.NtlmDomain;
			objDestAuthSetting.NdsTree						= source.AuthMode.ServerSetting.NdsTree;
			objDestAuthSetting.NdsContext					= source.AuthMode.ServerSetting.NdsContext;
			objDestAuthSetting.AuthenticationWithPassword	= source.AuthMode.ServerSetting.AuthenticationWithPassword;
			objDestAuthSetting.DefaultActiveDirectoryDomain	= source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
			// A new list replaces whatever dest held, so converting into the same dest twice does
			// not accumulate domains.
			objDestAuthSetting.ActiveDirectoryDomainInfoList= new DevUserAuthV722.Parameter.CActiveDirectoryDomainInfoList();
			
			for (intNo = 0;intNo <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count -1;intNo++)
			{
				// Resetting to null makes ConvertList create a new object for each domain; if the
				// reference from the previous pass were kept, ConvertList would overwrite that
				// object and every slot would hold the same instance.
				objDestDomain = null;
				objDestAuthSetting.ActiveDirectoryDomainInfoList.Add(ConvertList( source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intNo], ref objDestDomain) );
			}
			// CAuthenticationServerInfoList作成
			int	intCons = 1;
			// intCons is the Index the first blank padding entry takes, one past the filled
			// entries; it stays 1 when no server entry is added, as when AuthType is not "Server"
			// or ServerType matches no case.
			objDestAuthSetting.AuthenticationServerInfoList	= new DevUserAuthV722.Parameter.CAuthenticationServerInfoList();

			if (strLabel == "Server")
			{
				//ADの場合
				switch (source.AuthMode.ServerSetting.ServerType)
				{
					// Active Directory gets the main domain entry at Index "1", followed by one
					// entry per extra domain.
					case "ActiveDirectory":
						objDestAuthSetting.AuthenticationServerInfoList.Add( ConvertList(source.AuthMode.ServerSetting) );

						//ActiveDirectoryDomainInfoの追加
						intCons = 2;	//ドメイン数＋１

						for (intNo = 0; intNo <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count-1; intNo++)
						{
							// At most 19 domain entries are added, so with the main entry at most
							// 20 are filled; with 25 domains only positions 0 to 18 are taken and
							// intCons ends at 21, which skips padding.
							if (intNo >= 19) break;
							objDestAuthSetting.AuthenticationServerInfoList.Add( ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[intNo]) );
							intCons ++;
						}
						break;
					case "Nds":
						// For Nds the single entry has IsEntryInfo false and ConvertList sets no
						// Index on it; padding then starts at Index "2".
						objDestAuthSetting.AuthenticationServerInfoList.Add( ConvertList(source.AuthMode.ServerSetting) );
						intCons = 2;
						break;
					case "Ntlm":
						objDestAuthSetting.AuthenticationServerInfoList.Add( ConvertList(source.AuthMode.ServerSetting) );
						intCons = 2;
						break;
				}

			}

			// 初期レコードを追加
			if (intCons <= 20)
			{
				// Padding adds empty entries for indexes intCons through 20, so the list totals
				// twenty: Active Directory with 3 domains gives intCons 5, and entries 5 to 20, 16
				// in all, follow the 4 filled ones.
				for (intNo = intCons;intNo <= 20;intNo++)
				{
					DevUserAuthV722.Parameter.CAuthenticationServerInfo objEntry = new DevUserAuthV722.Parameter.CAuthenticationServerInfo();
					objEntry.Index = intNo.ToString();
					objDestAuthSetting.AuthenticationServerInfoList.Add( objEntry );
				}
			}
			
			//追跡モード
			dest.TrackMode.TrackType	= source.TrackMode.TrackType;
			
			//公共ユーザー設定
			DevUserAuthV722.Parameter.CAuthUserSetting objDestPMSetting = dest.PublicUserSetting;
			// The public user's identity, password and tracking fields are copied as they are.
			objDestPMSetting.AuthNo					= source.PublicUserSetting.AuthNo;
			objDestPMSetting.UserType				= source.PublicUserSetting.UserType;
			objDestPMSetting.Address				= source.PublicUserSetting.Address;
			objDestPMSetting.UserName				= source.PublicUserSetting.UserName;
			objDestPMSetting.OverWritePassword		= source.PublicUserSetting.OverWritePassword;
			objDestPMSetting.Password				= source.PublicUserSetting.Password;
			objDestPMSetting.TargetTrackType		= source.PublicUserSetting.TargetTrackType;
			objDestPMSetting.TrackID				= source.PublicUserSetting.TrackID;
			objDestPMSetting.TrackName				= source.PublicUserSetting.TrackName;
			
			// 公共ユーザーファンクリミット
			DevUserAuthV722.Parameter.CFunctionLimit objDestUserFunctionLimit	= objDestPMSetting.FunctionLimit;
			objDestUserFunctionLimit.IsEnablePrint					= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnablePrint  );
			objDestUserFunctionLimit.IsEnableScan					= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnableScan  );
			objDestUserFunctionLimit.IsEnablePrintSend				= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnablePrintSend  );
			objDestUserFunctionLimit.IsEnableCopy					= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnableCopy  );
			objDestUserFunctionLimit.IsEnableFaxSend				= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnableFaxSend  );
			objDestUserFunctionLimit.IsEnableBox					= CCommon.ChengeBoolean(	source.PublicUserSetting.FunctionLimit.EnableBox  );
			// When print is disabled the result is "Off"; when enabled it is "All" if source color
			// printing is allowed, else "BlackOnly" if black-and-white printing is allowed, and if
			// neither is allowed the existing EnablePrint2 value is left untouched.
			if ( source.PublicUserSetting.FunctionLimit.IsEnablePrint )
			{
				if ( source.PublicUserSetting.ColorPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnablePrint2 = "All";
				}
				else if ( source.PublicUserSetting.BwPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnablePrint2 = "BlackOnly";
				}
			}
			else
			{
				objDestUserFunctionLimit.EnablePrint2 = "Off";
			}
			// Same rule as the print limit, applied to print-send.
			if ( source.PublicUserSetting.FunctionLimit.IsEnablePrintSend )
			{
				if ( source.PublicUserSetting.ColorPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnablePrintSend2 = "All";
				}
				else if ( source.PublicUserSetting.BwPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnablePrintSend2 = "BlackOnly";
				}
			}
			else
			{
				objDestUserFunctionLimit.EnablePrintSend2 = "Off";
			}
			// Scan depends on color sending only: enabled with color send gives "All" and enabled
			// without it gives "BlackOnly", so unlike print it never keeps an old value.
			if ( source.PublicUserSetting.FunctionLimit.IsEnableScan )
			{
				if ( source.PublicUserSetting.ColorSend.IsSend )
				{
					objDestUserFunctionLimit.EnableScan2		= "All";
				}
				else
				{
					objDestUserFunctionLimit.EnableScan2		= "BlackOnly";
				}
			}
			else
			{
				objDestUserFunctionLimit.EnableScan2 = "Off";
			}
			// Same rule as the print limit, applied to copy.
			if ( source.PublicUserSetting.FunctionLimit.IsEnableCopy )
			{
				if ( source.PublicUserSetting.ColorPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnableCopy2	= "All";
				}
				else if ( source.PublicUserSetting.BwPrint.IsPrint )
				{
					objDestUserFunctionLimit.EnableCopy2	= "BlackOnly";
				}
			}
			else
			{
				objDestUserFunctionLimit.EnableCopy2		= "Off";
			}
			// Same rule as scan, applied to fax send.
			if ( source.PublicUserSetting.FunctionLimit.IsEnableFaxSend )
			{
				if ( source.PublicUserSetting.ColorSend.IsSend )
				{
					objDestUserFunctionLimit.EnableFaxSend2	= "All";
				}
				else
				{
					objDestUserFunctionLimit.EnableFaxSend2	= "BlackOnly";
				}
			}
			else
			{
				objDestUserFunctionLimit.EnableFaxSend2 = "Off";
			}
			
			//トータルプリント運用
			DevUserAuthV722.Parameter.CTotalPrint objDestTotalPrint	= objDestPMSetting.TotalPrint;
			// The limit value is copied as-is while the on/off switch goes through
			// CCommon.ChengeBoolean; the black-and-white and color blocks below follow the same
			// pattern.
			objDestTotalPrint.Limit		= source.PublicUserSetting.TotalPrint.Limit;
			objDestTotalPrint.IsLimitOn	= CCommon.ChengeBoolean( source.PublicUserSetting.TotalPrint.LimitOn  );
			//BW設定
			DevUserAuthV722.Parameter.CBwPrint objDestBwPrint	= objDestPMSetting.BwPrint;
			objDestBwPrint.IsLimitOn					= CCommon.ChengeBoolean( source.PublicUserSetting.BwPrint.LimitOn  );
			objDestBwPrint.IsPrint						= CCommon.ChengeBoolean( source.PublicUserSetting.BwPrint.Print  );
			objDestBwPrint.Limit						= source.PublicUserSetting.BwPrint.Limit;
			
			//カラープリント設定
			DevUserAuthV722.Parameter.CColorPrint objDestColorPrint	= objDestPMSetting.ColorPrint;
			objDestColorPrint.IsLimitOn				= CCommon.ChengeBoolean( source.PublicUserSetting.ColorPrint.LimitOn  );
			objDestColorPrint.IsPrint				= CCommon.ChengeBoolean( source.PublicUserSetting.ColorPrint.Print  );
			objDestColorPrint.Limit					= source.PublicUserSetting.ColorPrint.Limit;
			
			//カラー設定送信のフラグ設定
			objDestPMSetting.ColorSend.IsSend		= CCommon.ChengeBoolean( source.PublicUserSetting.ColorSend.Send);
#endregion
			// 変換結果を返却する
			return dest;
		}

		/// <summary>
		///ActiveDirectoryDomainInfo変換機能
		/// </summary>
		/// <param name="source">DeviceData変換元クラス</param>
		/// <param name="dest">DeviceData変換先クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CActiveDirectoryDomainInfo ConvertList( CActiveDirectoryDomainInfo source, 
																						ref DevUserAuthV722.Parameter.CActiveDirectoryDomainInfo dest)
		{
			#region DeviceData
			// 構造体の初期化
			if (dest == null)
			{
				// A new target is created only when the caller passes null; otherwise the given
				// object is overwritten, which is why ConvertItem resets its reference before each
				// call.
				dest = new DevUserAuthV722.Parameter.CActiveDirectoryDomainInfo();
			}
			DevUserAuthV722.Parameter.CActiveDirectoryDomainInfo obj = dest;
			obj.Index						= source.Index;
			obj.Entry						= source.Entry;
			obj.ActiveDirectoryDomain		= source.ActiveDirectoryDomain;
			#endregion
			// 変換結果を返却する
			return dest;
		}	

		/// <summary>
		/// AuthenticationServerInfo変換機能
		/// </summary>
		/// <param name="source">DeviceData変換元クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CAuthenticationServerInfo ConvertList(CServerSetting source)
		{
			// Each call returns a new entry; a ServerType matching no case yields an entry with
			// default values only.
			DevUserAuthV722.Parameter.CAuthenticationServerInfo dest = new DevUserAuthV722.Parameter.CAuthenticationServerInfo();
			DevUserAuthV722.Parameter.CAuthenticationServerInfo obj = dest;

			switch(source.ServerType)
			{
				case "ActiveDirectory":
					// The main Active Directory domain becomes both the server name and the domain
					// of the entry.
					obj.Index									= "1";
					obj.IsEntryInfo								= true;
					obj.ServerName								= source.ActiveDirectoryDomain;
					obj.ServerType								= "ActiveDirectory";
					// The block after this line copies EditFlag into a local because C# cannot
					// pass a property by ref; SetEditFlag may change it and the result is written
					// back.
					obj.ActiveDirectoryInfo.ActiveDirectoryDomain= source.ActiveDirectoryDomain;
					{ var refEditFlag = obj.EditFlag; SetEditFlag( ref refEditFlag ); obj.EditFlag = refEditFlag; }
					break;
				case "Nds":
					// For Nds only IsEntryInfo is set; Index, server name and server type keep
					// their defaults.
					obj.IsEntryInfo	= false;
					{ var refEditFlag = obj.EditFlag; SetEditFlag( ref refEditFlag ); obj.EditFlag = refEditFlag; }
					break;
				case "Ntlm":
					// Ntlm mirrors the Active Directory case, using the NTLM domain as server name
					// and domain.
					obj.Index						= "1";
					obj.IsEntryInfo					= true;
					obj.ServerType					= "Ntlm";
					obj.ServerName					= source.NtlmDomain;
					obj.NtlmInfo.NtlmDomain			= source.NtlmDomain;
					{ var refEditFlag = obj.EditFlag; SetEditFlag( ref refEditFlag ); obj.EditFlag = refEditFlag; }
					break;
			}
			return dest;
		}

		/// <summary>
		/// AuthenticationServerInfo変換機能
		/// </summary>
		/// <param name="source">DeviceData変換元クラス</param>
		/// <returns>DeviceData変換先クラス</returns>
		public static DevUserAuthV722.Parameter.CAuthenticationServerInfo ConvertList(CActiveDirectoryDomainInfo source)
		{
			// Domain entries carry the source Index and its Entry value converted with
			// Convert.ToBoolean, and are always typed ActiveDirectory with the domain as server
			// name.
			DevUserAuthV722.Parameter.CAuthenticationServerInfo dest = new DevUserAuthV722.Parameter.CAuthenticationServerInfo()
			{
				Index						= source.Index,
				IsEntryInfo					= System.Convert.ToBoolean(source.Entry),
				ServerType					= "ActiveDirectory",
				ServerName					= source.ActiveDirectoryDomain,
				ActiveDirectoryInfo =		{ ActiveDirectoryDomain = source.ActiveDirectoryDomain }
			};
			{ var refEditFlag = dest.EditFlag; SetEditFlag( ref refEditFlag ); dest.EditFlag = refEditFlag; }
			return dest;
		}

		/// <summary>
		/// 編集フラグルールに従って、編集フラグを格納
		/// </summary>
		/// <param name="enmEditFlag">編集フラグ</param>
		private static void SetEditFlag(ref DevCommonV722.CEnumDefine.EEditFlag enmEditFlag)
		{
			// Only Added changes, to Registered; every other flag passes through unchanged.
			if (enmEditFlag == DevCommonV722.CEnumDefine.EEditFlag.Added)
			{
				enmEditFlag = DevCommonV722.CEnumDefine.EEditFlag.Registered;
			}
		}
		#endregion
	}
}
