/*
 * Converts address book entries (CAbbr) from the DataObjectV79 model into the DataObjectV611 model
 * along two paths. CreateCollection and MoveCollection keep only entries whose send mode is
 * neither None nor NotRegistered. Both go through ConvertItem, which writes each member by hand
 * into either a new entry or an existing one. MoveCollection overwrites entries already in a
 * destination list, reusing slots flagged Modified or Deleted from a start index onward, so the
 * destination's count and order do not change. The Convert pair takes every entry without
 * filtering and copies by reflection over defaults, and every path maps the edit flag through
 * CCommon.GetEditFlag because the two models use separate EEditFlag types.
 */
using System;

using static DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine;
using Old79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using New611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611.Address
{
	/// <summary>
	/// CAbbr 単一アドレス帳情報クラス
	/// </summary> 
	public class CAbbr
	{	
		#region function
		/// <summary>
		/// アドレス帳情報リストインスタンス取得
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns>アドレス帳情報リスト</returns>
		public static New611.Address.CAbbrCollection CreateCollection(Old79.Address.CAbbrCollection sourceList)
		{
			New611.Address.CAbbrCollection Result = new New611.Address.CAbbrCollection();
			foreach (Old79.Address.CAbbr Source in sourceList)
			{
				// Dest is reset to null on every pass so ConvertItem allocates a fresh entry; if
				// it were declared outside the loop, the same instance would be overwritten and
				// added again each time.
				New611.Address.CAbbr Dest = null;
				// Entries whose send mode is None or NotRegistered are dropped, so the result can
				// hold fewer entries than sourceList.
				if (IsEnableSendMode(Source))
				{
					Result.Add(ConvertItem(Source, ref Dest));
				}
			}
			return Result;
		}

		/// <summary>
		/// アドレス帳情報リスト精査
		/// </summary>
		/// <param name="sourceList"></param>
		/// <param name="destList"></param>
		/// <param name="intStartIndex"></param>
		/// <returns>精査結果個数</returns>
		public static int MoveCollection(Old79.Address.CAbbrCollection sourceList, ref New611.Address.CAbbrCollection destList, int intStartIndex)
		{
			// Fills destination slots in place and returns how many were written. Example:
			// destList has Modified at index 1, some other flag at 2, Deleted at 3 and Modified at
			// 4, and intStartIndex is 1, so the slots gathered are 1, 3 and 4. If the eligible
			// sources are A then C, A is written into entry 1 and C into entry 3, the method
			// returns 2, and entry 4 is left as it was. destList must not be null, because its
			// Count is read first.
			int[] intDestIndex = null;
			int intDestIndexCount = 0;
			int intResult = 0;

			// destList is only read through this local and is never replaced, though the entries
			// it holds are rewritten by ConvertItem.
			New611.Address.CAbbrCollection objtempList = destList;
			// The start index must be at most Count - 1, so a start past the last element
			// gathers no slots and the method returns 0.
			if (intStartIndex <= objtempList.Count - 1)
			{
				for (int i = intStartIndex; i <= objtempList.Count - 1; i++)
				{
					switch (objtempList[i].EditFlag)
					{
						case EEditFlag.Modified:
							//break throught.
						case EEditFlag.Deleted:
							// The index array grows by one per matching slot; on the first hit
							// intDestIndex is still null and Array.Resize creates it.
							Array.Resize(ref intDestIndex, intDestIndexCount + 1);
							intDestIndex[intDestIndexCount] = i;
							intDestIndexCount++;
							break;
					}
				}
			}

			// 更新／削除対象の存在を確認
			if (intDestIndexCount > 0)
			{
				// Only source entries flagged Deleted, Registered or Modified are candidates; any
				// other flag reaches default, and continue moves on without using a slot.
				foreach (Old79.Address.CAbbr Source in sourceList)
				{
					switch (Source.EditFlag)
					{
						case Old79.Common.CEnumDefine.EEditFlag.Deleted:
							//break throught.
						case Old79.Common.CEnumDefine.EEditFlag.Registered:
							//break throught.
						case Old79.Common.CEnumDefine.EEditFlag.Modified:
							break;
						default:
							continue;
					}
					// Sources are paired with slots in order: the first eligible source goes to
					// the first gathered index, the second to the second, and so on.
					if (IsEnableSendMode(Source))
					{
						// If there are more eligible source entries than collected slots, the
						// loop stops once every slot has been used.
						if (intResult >= intDestIndexCount)
						{
							break;
						}
						// Dest refers to the existing list entry, so ConvertItem writes into it
						// instead of allocating, and its EditFlag is replaced by the one mapped
						// from the source.
						New611.Address.CAbbr Dest = objtempList[intDestIndex[intResult]];
						ConvertItem(Source, ref Dest);
						intResult++;
					}
				}
			}
			return intResult;
		}

		/// <summary>
		///SendModeからアドレス帳であるかを判断
		/// </summary>
		/// <param name="source"></param>
		/// <returns>True:アドレス帳</returns>
		private static bool IsEnableSendMode(Old79.Address.CAbbr source)
		{
			// Only None and NotRegistered count as not being an address book entry; every other
			// SendModeType returns true.
			Old79.Common.CEnumDefine.SendModeType sentType = source.WhatIsMySendMode();
			if (sentType == Old79.Common.CEnumDefine.SendModeType.None || sentType == Old79.Common.CEnumDefine.SendModeType.NotRegistered || sentType == Old79.Common.CEnumDefine.SendModeType.NotRegistered)
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// CAbbr 情報データ変換メソッド 
		/// </summary>
		/// <param name="source">アドレス帳情報</param>
		/// <param name="dest">アドレス帳情報</param>
		public static New611.Address.CAbbr ConvertItem(Old79.Address.CAbbr source, ref New611.Address.CAbbr dest)
		{
			// A null dest gets a new entry, stored back through ref so the caller sees it; a
			// non-null dest is filled in place, and the same reference is returned.
			if ((null == dest))
			{
				dest = new New611.Address.CAbbr();
			}
			New611.Address.CAbbr Result = dest;

			// Source and Result must already carry every nested object read below, such as
			// SendConfiguration, the AddressInfo modes and FaxConfiguration, since none of them is
			// checked for null.
			Result.AbbrNo = source.AbbrNo;
			Result.Name = source.Name;
			Result.SearchKey = source.SearchKey;
			Result.IsWellUse = source.IsWellUse;
			Result.EnableCommunicationSetting = source.EnableCommunicationSetting;

			//CReferLicence ReferLicence
			Result.ReferLicence = new New611.Address.Parameter.CReferLicence();
			// ReferLicence is replaced with a new object rather than filled in, so whatever the
			// destination held before is dropped. Only ReferPossibleLevel comes from the source;
			// UseReferLicence takes the CReferLicence.ComUseReferLicenceLevel constant and
			// ReferGroupNo is fixed to "0".
			Result.ReferLicence.UseReferLicence = New611.Address.Parameter.CReferLicence.ComUseReferLicenceLevel;
			Result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			Result.ReferLicence.ReferGroupNo = "0";

			//CSendConfiguration SendConfiguration
			Result.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

			//CNotificationMode NotificationMode
			Result.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			Result.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			//CEmailInfo EmailInfo
			Result.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			Result.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			//ETargetAddressType TargetAddressType
			Result.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

			//CAddressInfo AddressInfo
			Result.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

			//CEmailMode EmailMode
			Result.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			//CFtpServerMode FtpServerMode
			Result.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			Result.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			Result.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			Result.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			Result.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			Result.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			Result.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			Result.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			//CSmbMode SmbMode
			Result.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			Result.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			Result.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			Result.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			//CBoxMode BoxMode
			Result.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			Result.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			//CFaxMode FaxMode
			Result.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			//CIfaxMode IfaxMode
			Result.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			//CSipFaxMode SipFaxMode
			Result.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			//CIPAddressFaxMode IPAddressFaxMode
			Result.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			Result.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			Result.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			Result.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			Result.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			Result.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			Result.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			Result.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			Result.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			Result.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			Result.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			Result.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			Result.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			Result.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			Result.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			Result.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			#region :: FaxConfiguration ::

			//CFaxConfiguration FaxConfiguration
			Result.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			//CFaxCommonMode FaxCommonMode
			Result.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			Result.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			Result.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			Result.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			Result.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			Result.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			Result.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			Result.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			Result.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			Result.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			//CFaxSendMode FaxSendMode
			Result.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			Result.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			Result.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			Result.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			Result.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			Result.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			// Hour and Minute are copied one at a time into the TimeAccessValue the destination
			// already holds, rather than replacing that object.
			Result.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			Result.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			Result.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			Result.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			//CIfaxMode IfaxMode
			Result.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			// The source keeps each resolution capability as text while the destination uses
			// booleans, so each one goes through ChengeBoolean. Text that is neither empty nor a
			// boolean word throws here, and the members already assigned to Result stay as they
			// are.
			Result.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			Result.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			Result.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			Result.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			Result.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			Result.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			Result.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			Result.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			Result.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			Result.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			Result.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			Result.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			#endregion

			//EEditFlag EditFlag
			Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			// Returning dest as well as writing it through ref lets CreateCollection add the
			// result directly while MoveCollection ignores it.
			return Result;
		}

		private static Boolean ChengeBoolean(string strParam)
		{
			// An empty string maps to false. Anything else goes to Convert.ToBoolean, which
			// accepts True or False in any letter case and throws FormatException for other text.
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		#region 折り畳み:: CDevice対応用
		/// <summary>
		///クラス情報リスト変換メソッド 
		/// リストの要素ごとにループを実行する
		/// </summary>
		/// <param name="sourceList">変換前のCAbbrクラスリスト</param>
		/// <returns>変換後のCAbbrクラスリスト</returns>
		public static New611.Address.CAbbrCollection Convert(Old79.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this adds every entry whatever its send mode, one new entry
			// per source in the same order.
			New611.Address.CAbbrCollection Result = new New611.Address.CAbbrCollection();
			foreach (Old79.Address.CAbbr source in sourceList)
			{
				Result.Add(Convert(source));
			}
			return Result;
		}
		/// <summary>
		/// CAbbr 情報データ変換メソッド 
		/// </summary>
		/// <param name="source">アドレス帳情報</param>
		/// <returns>アドレス帳情報</returns>
		public static New611.Address.CAbbr Convert(Old79.Address.CAbbr source)
		{
			New611.Address.CAbbr Result = new New611.Address.CAbbr();
			// SetDefault(true) runs first so that any property the reflection transfer does not
			// write keeps its default value.
			Result.SetDefault(true);

			// Transfer takes its target by ref as object, so Result is passed through an object
			// local; Result itself is what gets returned.
			object objtmp = Result;
			CTransferByReflection.Transfer(source, ref objtmp, CTransferByReflection.CopyMethod.FieldToProp);

			// EditFlag is set after the transfer so the flag mapped by GetEditFlag is the one
			// kept, whatever the transfer wrote there.
			Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return Result;
		}
		#endregion
		#endregion
	}
}
