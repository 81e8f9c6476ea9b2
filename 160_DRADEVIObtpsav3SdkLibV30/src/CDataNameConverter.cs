/*
 * Translates a "TypeName.FieldName" path into an alternate member name, for the cases where the
 * names on the SDK side and the data-object side differ. The static constructor fills one shared
 * table once, before any lookup can run. Both CFromSdkConverter and CToSdkConverter call
 * GetPsdaName only after a direct reflection lookup by the same name has failed. An empty result
 * means no alias is known.
 */
using System;

namespace DRADEVIO.bt.psa.v3.SdkLibV30
{
	/// <summary>
	/// ｶﾌﾟｾﾙ→PRN 名称変換クラス
	/// </summary>
	public class CDataNameConverter
	{
		// プロパティのパスとPRN変換パステーブル
		// ※XSDのルートから指定する、リストの要素の指定は省略可(だめかも)
		//   リスト以外もあるので非リストにリストの指定はしない)
		private static System.Collections.Hashtable m_KeywordHash = null;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public CDataNameConverter()
		{
		}
		

		/// <summary>
		/// 静的コンストラクタ
		/// </summary>
		static CDataNameConverter()
		{
			//  もし予約語をPSDA名ではなくＳＤＫが使用するPRN名に合わせるとすれば、ReverceHashが必要
			m_KeywordHash = new System.Collections.Hashtable();
			// Keys are built by the converters as type name + "." + member name, e.g.
			// "cLoadingOption.Input" resolves to a property named "InputUnit". Hashtable.Add
			// throws on a duplicate key, which would make the static constructor fail and leave
			// the class unusable, so every key must stay unique. Values may repeat, as "AutoInfo"
			// and "ToInfo" do.
			m_KeywordHash.Add("cLoadingOption.Input", "InputUnit");
			m_KeywordHash.Add("cLoadingOption.Output", "OutputUnit");
			m_KeywordHash.Add("cOutputUnit.Function", "OutputFunction");
			m_KeywordHash.Add("cSupportFunction.Copy", "CopyInfo");
			m_KeywordHash.Add("cDateTimePermanentInf.DateTime", "ComDateTime");
			m_KeywordHash.Add("cScanPermanentInf.ContentInfoList", "ContentSettingList");
			m_KeywordHash.Add("cScanPermanentInf.SubjectInfoList", "SubjectSettingList");
			m_KeywordHash.Add("cScanPermanentInf.PrefixInfoList", "PrefixSettingList");
			m_KeywordHash.Add("cScanPermanentInf.SuffixInfoList", "SuffixSettingList");
			m_KeywordHash.Add("cScanPermanentInf.Function", "ScanFunction");
			m_KeywordHash.Add("cFaxPermanentInf.Fax", "FaxID");
			m_KeywordHash.Add("cFaxPermanentInf.Function", "FunctionInfo");
			m_KeywordHash.Add("cForwarding.To", "ToInfo");
			// The empty value makes GetPsdaName return "", which callers treat the same as a
			// missing key, so no alternate lookup is tried for this path.
			m_KeywordHash.Add("cTargetIpxNotifySetting.FailSnmp", "");
			m_KeywordHash.Add("cDns.ServerList", "DNSServerList");
			m_KeywordHash.Add("cRawPort.PortInfoList", "PortSettingList");
			m_KeywordHash.Add("cLdap.ServerList", "LDAPServerList");
			m_KeywordHash.Add("cValidity.Start", "StartDateTime");
			m_KeywordHash.Add("cValidity.End", "EndDateTime");
			m_KeywordHash.Add("cNetworkInf.OpenApi", "OpenApiSetting");
			m_KeywordHash.Add("cNetworkInf.Filtering", "IPFiltering");
			m_KeywordHash.Add("cWins.ServerList", "WinsServerList");
			m_KeywordHash.Add("cGeneralInf.VersionInf", "VersionList");
			m_KeywordHash.Add("cTotalCounterInf.TotalCounterList", "TotalCounterInfoList");
			m_KeywordHash.Add("cTotalCounterInf.CopyCounterList", "CopyCounterInfoList");
			m_KeywordHash.Add("cTotalCounterInf.PrintCounterList", "PrintCounterInfoList");
			m_KeywordHash.Add("cTotalCounterInf.ScanFaxCounterList", "ScanFaxCounterInfoList");
			m_KeywordHash.Add("cColorInfo.Auto", "AutoInfo");
			m_KeywordHash.Add("cOriginalSize.Auto", "AutoInfo");
			m_KeywordHash.Add("cZoom.Auto", "AutoInfo");
			m_KeywordHash.Add("cBind.Auto", "AutoInfo");
			m_KeywordHash.Add("cEmailMode.To", "ToInfo");
			m_KeywordHash.Add("cIfaxAddress.To", "ToInfo");
			m_KeywordHash.Add("cCommLine.Auto", "AutoInfo");
			m_KeywordHash.Add("cServerFunctionLimit.Copy", "EnableCopy");
			m_KeywordHash.Add("cServerFunctionLimit.Scan", "EnableScan");
			m_KeywordHash.Add("cServerFunctionLimit.PrintSend", "EnablePrintSend");
			m_KeywordHash.Add("cServerFunctionLimit.Fax", "EnableFaxSend");
			m_KeywordHash.Add("cServerFunctionLimit.Box", "EnableBox");
			m_KeywordHash.Add("cServerFunctionLimit.Print", "EnablePrint");
			m_KeywordHash.Add("cVariousTotalCounter.Type", "CounterType");
			m_KeywordHash.Add("cVariousCopyCounter.Type", "CounterType");
			m_KeywordHash.Add("cVariousPrintCounter.Type", "CounterType");
			m_KeywordHash.Add("cVariousScanFaxCounter.Type", "CounterType");
			m_KeywordHash.Add("cSystemAutoReset.Default", "DefaultInfo");
			m_KeywordHash.Add("cAutoReset.Copy", "CopyInfo");
			m_KeywordHash.Add("cInitialMode.Copy", "CopyInfo");
			m_KeywordHash.Add("cComBoxAttribute.Type", "BoxType");
			m_KeywordHash.Add("cMultiLinesSetting.Function", "MultiLinesFunction");
			m_KeywordHash.Add("cNetworkFaxSetting.Type", "TypeInfo");
			m_KeywordHash.Add("cUserReferGroupSetting.ReferGroupList", "ReferGroupCollection");
			m_KeywordHash.Add("cOutputTrayInfo.Auto", "AutoInfo");					//設計修正
			m_KeywordHash.Add("cDirection.Auto", "AutoInfo");
			m_KeywordHash.Add("cMailReceiveSmtp.Authentication", "MailReceiveSmtpAuthentication");
			m_KeywordHash.Add("cMailReceiveSmtpAuthentication.Type", "AuthenticationType");
			m_KeywordHash.Add("cMailReceiveSmtpAuthenticationMethod.Login", "LoginUse");
			m_KeywordHash.Add("cMailReceiveSmtpAuthenticationMethod.Plain", "PlainUse");
			m_KeywordHash.Add("cMailReceiveSmtpAuthenticationMethod.CramMd5", "CramMd5Use");
			m_KeywordHash.Add("cMailReceiveSmtpAuthenticationMethod.DigestMd5", "DigestMd5Use");
			m_KeywordHash.Add("cTcpipIpv6Address.Auto", "AutoInfo");

		}
		

		/// <summary>
		/// PSDA名取得
		/// </summary>
		/// <param name="propertyPath"></param>
		/// <returns></returns>
		public static string GetPsdaName(string propertyPath)
		{
			// Every entry is visited in turn rather than looked up by key, so the cost grows with
			// the table size. The first key that matches is returned.
			foreach (System.Collections.DictionaryEntry d in m_KeywordHash)
			{
				// Matching is exact and case-sensitive. A null propertyPath never equals a key, so
				// it falls through to the empty result.
				if (Convert.ToString(d.Key).Equals(propertyPath))
				{
					return Convert.ToString(d.Value);
				}
			}
			// Not found gives "" rather than null. Callers check for both, so either would stop
			// the alias lookup.
			return "";
		}
	}
}
