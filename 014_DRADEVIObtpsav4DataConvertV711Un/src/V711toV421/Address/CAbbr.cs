/*
 * Converts address-book abbreviation entries from V711 objects into V421 objects. CreateCollection
 * and MoveCollection copy entries field by field through ConvertItem and skip any entry whose send
 * mode IsEnableSendMode rejects. MoveCollection writes into existing destination rows flagged
 * Appended or Modified, starting from a given index. The two Convert overloads instead copy
 * properties by reflection onto a defaulted object and apply no send-mode filter. Every path
 * finishes by mapping the edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;

	public class CAbbr
	{
		/// <summary>
		/// The abbr collectionを作成
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
		{

			CAbbrCollection ret = new CAbbrCollection();

			foreach (DataObjectV711.Device.Address.CAbbr i in sourceList)
			{
				//転送先は送信モードが対応していないと対象外
				if (IsEnableSendMode(i))
				{
					// Entries whose send mode is NotRegistered are dropped, so ret can be shorter
					// than sourceList. Each kept entry is a new object, because ConvertItem gets a
					// null ref.
					DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr refNull1 = null;
					ret.Add(ConvertItem(i, ref refNull1));
				}
			}

			return ret;
		}
		/// <summary>
		///Add a new Iten absoluteIndex says Insert position.Destlist's This value adopted from top.
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex">destList Item Start Index</param>
		/// <returns>Added data count</returns>
		/// <remarks></remarks>
		public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
		{
			// arrayList holds the destination indexes that may be overwritten, and addedIndex is
			// its length. targetIndex counts the rows written and is returned.
			int[] arrayList = null;
			int addedIndex = 0;
			int targetIndex = 0;
			int itemCount = default(int);

			// Runs only when intStartIndex is not past the last index. For example, with
			// Count 5 a start of 4 proceeds, while a start of 5 returns 0 and leaves destList
			// unchanged.
			if (intStartIndex <= destList.Count - 1)
			{

				// 開始Index以降で編集できるIndexのListを作成する
				for (itemCount = intStartIndex; itemCount <= destList.Count - 1; itemCount++)
				{
					// Only rows flagged Appended or Modified are collected. Array.Resize creates
					// the array on the first match and grows it by one element for each further
					// match.
					switch (destList[itemCount].EditFlag)
					{
						case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:
							//この時点で領域を確保する
							System.Array.Resize(ref arrayList, addedIndex + 1);
							arrayList[addedIndex] = itemCount;
							addedIndex = addedIndex + 1;
					    break;
					}
				}

				// このTypeだけでfor each後、処理
				if (addedIndex > 0)
				{
					foreach (DataObjectV711.Device.Address.CAbbr i in sourceList)
					{
						// Unlike the breaks inside the switch, this break exits the foreach, which
						// ends the scan once every collected row has been written.
						if (targetIndex >= addedIndex) break;
						switch (i.EditFlag)
						{
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
								// A source that passes the edit-flag check but has a NotRegistered
								// send mode is skipped and uses up no destination row. Example:
								// with rows {2, 6} and sources A (Modified), B (Modified, send
								// mode NotRegistered) and C (Appended), A goes to row 2 and C goes
								// to row 6.
								if (IsEnableSendMode(i))
								{
									{ var refItem = destList[arrayList[targetIndex]]; ConvertItem(i, ref refItem); destList[arrayList[targetIndex]] = refItem; }
									// The row object is converted in place through the ref and
									// stored back at the same index. The counter advances only for
									// a row that was written.
									targetIndex = targetIndex + 1;
								}
						    break;
						}
					}
				}
			}

			// Returns how many destination rows were overwritten, or 0 when the start index is
			// past the end or no row is eligible.
			return targetIndex;

		}
		/// <summary>
		/// V4V6のAbbr.Convert対象判定(V4、V6系は変換を行わない)
		/// </summary>
		/// <param name="source"></param>
		/// <returns>True:変換; False:変換しない</returns>
		/// <remarks></remarks>
		private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
		{
			// The send mode comes from the source's WhatIsMySendMode. Only NotRegistered returns
			// false; every other value returns true.
			DataObjectV711.Device.Common.CEnumDefine.SendModeType strMode = source.WhatIsMySendMode();

			switch (strMode)
			{
				case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:

					return false;
			    break;
			}

			return true;
		}

		/// <summary>
		/// Covert a item
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static DataObjectV421.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV421.Device.Address.CAbbr dest)
		{

			// A null dest is replaced by a new object, which is handed back through the ref;
			// otherwise the given object is overwritten in place.
			if (dest == null) { dest = new DataObjectV421.Device.Address.CAbbr(); }
			// s, and later ss, are aliases of dest and of its SendConfiguration, so every write
			// below lands in dest.
			DataObjectV421.Device.Address.CAbbr s = dest;

			s.AbbrNo = source.AbbrNo;
			s.Name = source.Name;
			s.SearchKey = source.SearchKey;
			s.IsWellUse = source.IsWellUse;
			s.EnableCommunicationSetting = source.EnableCommunicationSetting;
			//Refer先の文字を設定
			s.ReferLicence = new DataObjectV421.Device.Address.Parameter.CReferLicence();
			// ReferLicence is always replaced by a new object set to "Level" with group "0". Only
			// ReferPossibleLevel is taken from the source.
			s.ReferLicence.UseReferLicence = "Level";

			s.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			s.ReferLicence.ReferGroupNo = "0";
			DataObjectV421.Device.Address.Parameter.CSendConfiguration ss = s.SendConfiguration;
			ss.SendGroup = source.SendConfiguration.SendGroup;

				ss.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
					ss.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
				ss.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
				ss.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			ss.TargetAddressType = source.SendConfiguration.TargetAddressType;
				ss.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
					ss.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
					ss.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
					ss.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
					ss.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
					ss.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
					ss.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
					ss.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
					ss.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
					ss.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

					ss.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
					ss.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
					ss.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
					ss.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
					ss.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
					ss.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
					ss.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
					ss.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
					ss.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
					ss.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
					ss.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
					ss.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
					ss.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
					ss.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
					ss.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
					ss.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
					ss.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
					ss.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

				//この２またパラメータはAddressInfoに配置される
				ss.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
				ss.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
				ss.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
				ss.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
				ss.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
				ss.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
				ss.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
				s.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

					s.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

						s.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
						// Line is copied as it is. Only the separate CommLine field is set to
						// "None" when the source line is "Line3" or "Line4"; otherwise CommLine is
						// left untouched. Equals is called on the source value, so Line has to be
						// non-null.
						s.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
						//V6固有値ならCommLineはNoneに変換する
						if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) || (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")))
						{
							s.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
						}

					s.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
					s.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
					s.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

						s.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
						s.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
					s.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

					s.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

					s.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
					s.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
					s.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
					s.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
					s.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

						s.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
							s.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
							s.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
					s.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
					s.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
						s.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
							// The V711 resolution capabilities are strings and are turned into
							// booleans through ChengeBoolean. A value that is neither empty nor
							// Boolean text makes that conversion throw.
							s.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
							s.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
							s.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
							s.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
							s.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
							s.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
							s.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
							s.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

							s.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;

							s.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;


							s.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;

							s.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The edit flag is mapped last, after all other fields have been copied.
			s.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		/// <summary>
		/// 文字列をBooleanへ変換
		/// </summary>
		/// <param name="strParam"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		private static bool ChengeBoolean(string strParam)
		{
			bool ret = default(bool);

			// An empty string gives false without reaching Convert.ToBoolean, which would throw on
			// it. Any other text must be "True" or "False" in any letter case. A null string also
			// gives false inside Convert.ToBoolean.
			if (strParam == "")
			{
				ret = false;
			}
			else
			{
				ret = System.Convert.ToBoolean(strParam);
			}

			return ret;

		}
		/// <summary>
		/// Convert for delete dellException
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
		{

			CAbbrCollection ret = new CAbbrCollection();

			foreach (DataObjectV711.Device.Address.CAbbr i in sourceList)
			{
				// Every entry is converted with no send-mode filter, so ret keeps the count and
				// order of sourceList.
				ret.Add(Convert(i));
			}

			return ret;
		}
		/// <summary>
		///  Convert for delete dellException
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static DataObjectV421.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
		{

			DataObjectV421.Device.Address.CAbbr ret = new DataObjectV421.Device.Address.CAbbr();
			// Defaults are set first, so any property that the reflection copy does not fill keeps
			// its default value.
			ret.SetDefault(true);

			{ object refObj = ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
			// The edit flag is assigned after the reflection copy, so the mapped value replaces
			// anything that copy wrote to EditFlag.
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return ret;
		}
	}
}
