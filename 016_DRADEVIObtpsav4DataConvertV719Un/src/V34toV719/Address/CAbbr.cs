// Written from the V34toV77 copy of this class in DataConvertV77 (019), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DataObjectV34CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag;
using V34CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag;
using V34ToV719Common = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common.CCommon;
using V34CAbbr = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr;
using V719CAbbr = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;
using V719CAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Address
{
	/// <summary>
	/// CAbbr
	/// </summary>
	/// <remarks>
	///【機能】<br></br>
	/// データの変換<br></br>
	/// <br></br>
	/// </remarks>
	public class CAbbr
	{
		/// <summary>
		/// CAbbrクラスの変換です。
		/// </summary>
		/// <param name="sourceList">Abbrリストクラス情報</param>
		/// <remarks>変換先のCAbbrクラスです。</remarks>
		public static V719CAbbrCollection CreateCollection(CAbbrCollection sourceList)
		{
			// Starts empty and receives only the entries that pass the send-mode filter, so it can
			// be shorter than sourceList.
			V719CAbbrCollection destList = new V719CAbbrCollection();

			// Source order is kept for the entries that are added.
			foreach (V34CAbbr abbr in sourceList)
			{
				// Declared inside the loop, so it is null on every pass and ConvertItem builds a
				// separate V719 object for each entry.
				V719CAbbr item = null;
				// Entries whose send mode is fax, internet fax or IP-address fax are dropped here
				// and never reach destList.
				if (IsEnableSendMode(abbr))
				{
					// The converted object is appended at the end of destList.
					destList.Add(ConvertItem(abbr, ref item));
				}
			}

			return destList;
		}


		//--- 2016/12/13 組込み revert対応 ------>>>>>>
		/// <summary>
    /// 編集状態を参照して、変換先の削除済みデータへ
    /// 変換元の新規・変更・未変更データを上書き変換します。
    /// </summary>
		/// <param name="sourceList"></param>
		/// <returns>上書きした件数です。</returns>
		public static int MoveCollection(CAbbrCollection sourceList, ref V719CAbbrCollection destList, int intStartIndex)
		{
			// Holds the destList indexes of entries flagged Deleted, which are the slots this
			// method may reuse.
			int[] intList = null;
			// Counts those freed slots; it also equals the current length of intList.
			int intIndexList = 0;
			// Counts entries written and doubles as the index of the next free slot.
			int intUpdateTargetNoCounter = 0;
			// When intStartIndex is past the last index nothing is scanned and the result is 0; a
			// start on the last index still scans that entry.
			if (intStartIndex <= destList.Count - 1)
			{
				// Scans from intStartIndex to the end of destList.
				for (int x = intStartIndex; x <= destList.Count - 1; x++)
				{

					// For example, flags [Registered, Deleted, Appended, Deleted] with
					// intStartIndex 0 give intList [1, 3] and intIndexList 2.
					if (destList[x].EditFlag == V34CEnumDefine.Deleted || destList[x].EditFlag == V34CEnumDefine.Deleted)
					{
						// Grows the index array by one while keeping earlier entries.
						var tmp = intList;
						intList = new int[intIndexList + 1];
						{
							// tmp.Length always equals intIndexList at this point, so Math.Min
							// picks tmp.Length and every earlier index is copied. For example,
							// going from two entries to three copies both.
							if (tmp != null) Array.Copy(tmp, intList, Math.Min(intIndexList + 1, tmp.Length));
						}
						intList[intIndexList] = x;
						intIndexList++;
					}
				}

				// With no Deleted slot, sourceList is never read and the method returns 0.
				if (intIndexList > 0)
				{
					foreach (V34CAbbr abbr in sourceList)
					{
						// Stops reading sourceList as soon as every freed slot has been filled.
						if (intUpdateTargetNoCounter >= intIndexList) break;
						// Only Modified, Appended and Registered source entries are candidates;
						// any other flag is skipped without using a slot.
						if (abbr.EditFlag == DataObjectV34CEnumDefine.Modified || abbr.EditFlag == DataObjectV34CEnumDefine.Appended || abbr.EditFlag == DataObjectV34CEnumDefine.Registered)
						{
							// Fax-type entries are skipped here too and do not use a slot,
							// matching CreateCollection.
							if (IsEnableSendMode(abbr))
							{
								// Each accepted entry takes the next freed slot in order; entries
								// beyond the freed slots found are not written.
								V719CAbbr tmp = destList[intList[intUpdateTargetNoCounter]];
								// tmp already refers to the existing destList entry, so
								// ConvertItem overwrites that entry in place and tmp keeps
								// pointing to it.
								ConvertItem(abbr, ref tmp);
								// Advances to the next freed slot only after a successful write.
								intUpdateTargetNoCounter++;
							}
						}
					}
				}
				
			}
			// Returns how many Deleted slots were overwritten, at most intIndexList. For the
			// example above with three accepted source entries, the result is 2.
			return intUpdateTargetNoCounter;
		}
		//--- 2016/12/13 組込み revert対応 ------<<<<<<

    private static bool IsEnableSendMode(DataObjectV34.Device.Address.CAbbr source)
			{
			// The mode comes from the source entry itself; this method only classifies it.
			DataObjectV34.Device.Common.CEnumDefine.SendModeType destSendMode = source.WhatIsMySendMode();

			if (destSendMode == DataObjectV34.Device.Common.CEnumDefine.SendModeType.IPAddressFax
				|| destSendMode == DataObjectV34.Device.Common.CEnumDefine.SendModeType.Ifax
				|| destSendMode == DataObjectV34.Device.Common.CEnumDefine.SendModeType.Fax)
			{
				// Only these three fax-type modes are rejected.
				return false;
			}
			// Every other mode, including any mode not listed above, is accepted.
			return true; 
		}
		/// <summary>
		/// CAbbrクラスの変換です。
		/// </summary>
		/// <param name="source">Abbrデータクラス</param>
		/// <remarks>変換先のCAbbrクラスです。</remarks>
		public static V719CAbbr ConvertItem(V34CAbbr source, ref V719CAbbr dest)
		{
			// A null dest gets a new object, so the same method serves both creating entries and
			// overwriting existing ones.
			if (dest == null)
			{
				dest = new V719CAbbr();
			}
			// tempDest and dest refer to the same object, so the fields set below are visible
			// through the returned dest.
			V719CAbbr tempDest = dest;
			// Identity and search fields are copied as they stand.
			tempDest.AbbrNo = source.AbbrNo;
			tempDest.Name = source.Name;
			tempDest.SearchKey = source.SearchKey;
			tempDest.IsWellUse = source.IsWellUse;
      // The communication setting flag is copied unchanged.
      tempDest.EnableCommunicationSetting = source.EnableCommunicationSetting;
      //ADD 2013/12/27 三つ星対応 ADD Start
	    tempDest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
			tempDest.ReferLicence.UseReferLicence = "Level";
			tempDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			tempDest.ReferLicence.ReferGroupNo = "0";
			//ADD 2013/12/27 三つ星対応 ADD End

			var withBlock = tempDest.SendConfiguration;
			// The send configuration is filled field by field from the matching source parts. The
			// code relies on dest already holding these nested objects, since none of them are
			// created here.
			withBlock.SendGroup = source.SendConfiguration.SendGroup;
			var withBlock1 = withBlock.NotificationMode;
			// Notification on/off and the notification mail target are copied.
			withBlock1.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			withBlock1.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
      DataObjectV719.Device.Address.Parameter.CEmailInfo mailInfo = withBlock.EmailInfo;
      // Subject and contents numbers for the mail are copied.
      mailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
      mailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			// The target address type is copied before the per-mode address details below.
			withBlock.TargetAddressType = source.SendConfiguration.TargetAddressType;
			var withBlock2 = withBlock.AddressInfo;
			// The send mode is copied as a value. Details for every mode are still copied below,
			// whichever mode is selected.
			withBlock2.SendMode = source.SendConfiguration.AddressInfo.SendMode;

      DataObjectV719.Device.Address.Parameter.CEmailMode emailMode = withBlock2.EmailMode;
      // The mail destination for the email mode is copied.
      emailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;


      DataObjectV719.Device.Address.Parameter.CFtpServerMode ftp = withBlock2.FtpServerMode;
      // FTP credentials, folder, host, port and connection switches are copied unchanged.
      ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
      ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
      ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
      ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
      ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
      ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;


      DataObjectV719.Device.Address.Parameter.CSmbMode smb = withBlock2.SmbMode;
      // SMB host, credentials and folder are copied unchanged.
      smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
      smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
      smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
      smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;


      DataObjectV719.Device.Address.Parameter.CBoxMode box = withBlock2.BoxMode;
      // Box name and ID are copied.
      box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
      box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

      DataObjectV719.Device.Address.Parameter.CFaxMode faxMode = withBlock2.FaxMode;
      // Fax mode details are copied even though CreateCollection and MoveCollection exclude fax
      // entries. The exclusion happens only in those callers, not in this method.
      faxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

      DataObjectV719.Device.Address.Parameter.CIfaxMode ifaxMode = withBlock2.IfaxMode;
            // The internet fax destination is copied as it stands.
            ifaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

      DataObjectV719.Device.Address.Parameter.CSipFaxMode sipMode = withBlock2.SipFaxMode;
			// The SIP fax number is copied as it stands.
			sipMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

      //--- ADD 2013/2/20 IPアドレスの登録追加 ---->>>>>>
      DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode ipFaxMode = withBlock2.IPAddressFaxMode;
			// IP-address fax host and port are copied as they stand.
			ipFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			ipFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
      //--- ADD 2013/2/20 IPアドレスの登録追加 ----<<<<<<

      //--- WebDAV対応 Start -------------------------------------------->>>
      DataObjectV719.Device.Address.Parameter.CWebDavMode webDavMode = withBlock2.WebDavMode;
      // All WebDAV connection fields are copied unchanged.
      webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
      webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
      webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
      webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
      webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
      webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
      webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
      // --- WebDAV対応 End ---------------------------------------------<<<

      withBlock2.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			withBlock2.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			//--- 2011/10/8 Smime http送信 Start ------>>>>>>

			//--- 2012/01/20 Smime http送高速化改修 ------>>>>>>
      DataObjectV719.Device.Address.Parameter.CSMimeSetting smimeSetting = withBlock2.SmimeSetting;
      // S/MIME address details and certificate size are copied along with the certificate data
      // below.
      smimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
      smimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
      smimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			// eSteel V3R2 C1 [A2] 不具合No.1275 2014/12/05 S
      smimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
      // eSteel V3R2 C1 [A2] 不具合No.1275 2014/12/05 E
			//--- 2012/01/20 Smime http送高速化改修 ------<<<<<<

			//--- 2011/10/8 Smime http送信 End ------<<<<<<

			DataObjectV719.Device.Address.Parameter.CFaxConfiguration dlgFaxConfiguration = tempDest.FaxConfiguration;
      // The fax configuration section starts with the network fax model.
      dlgFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

      DataObjectV719.Device.Address.Parameter.CFaxCommonMode faxMode_V70 = dlgFaxConfiguration.FaxCommonMode;
      // Fax capability is copied, followed by the line selection.
      faxMode_V70.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			var withBlock4 = faxMode_V70.CommLine;
			// Line selection and its auto flag are copied.
			withBlock4.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			withBlock4.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			// Overseas, ECM and modem switches are copied unchanged.
			faxMode_V70.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			faxMode_V70.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			faxMode_V70.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			// The in/out side settings are copied next.
			DataObjectV719.Device.Address.Parameter.CInOutSide inOutSide = faxMode_V70.InOutSide;
			//--- B-STAR-1498 組込み改修 -------------------->>>>>
			inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
      //--- B-STAR-1498 組込み改修 --------------------<<<<<
      inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			// Original count and check flag are copied.
			faxMode_V70.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			faxMode_V70.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

      DataObjectV719.Device.Address.Parameter.CFaxSendMode faxSend = dlgFaxConfiguration.FaxSendMode;
      // Send options, timer and the sub-address and password values are copied unchanged.
      faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			// The timer's enable flag is copied, then its hour and minute values.
			var withBlock5 = faxSend.Timer;
			withBlock5.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			var withBlock6 = withBlock5.TimeAccessValue;
			withBlock6.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			withBlock6.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			// The sub-address and password fields are copied as they stand.
			faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;



      // The internet fax capability section follows.
      DataObjectV719.Device.Address.Parameter.CIfaxCapability ifax = dlgFaxConfiguration.IfaxMode;

			//--- B-STAR-1759 組込み改修 ------------------->>>>>
			//---- v3.5では boolean に対応されているが それ以前が対応されていないため コントロールの変更により対応する
      DataObjectV719.Device.Address.Parameter.CCapability dlgNetCapability = ifax.Capability;

			// The capability and resolution values pass through the shared ChengeBoolean helper to
			// become booleans.
			dlgNetCapability.IsIfaxCapability = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
      DataObjectV719.Device.Address.Parameter.CResolutionCapability dlgResolution = dlgNetCapability.ResolutionCapability;		
			dlgResolution.IsResol200_100 = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			dlgResolution.IsResol200_200 = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			dlgResolution.IsResol300_300 = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			dlgResolution.IsResol400_400 = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			dlgResolution.IsResol600_600 = V34ToV719Common.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			//--- B-STAR-1759 組込み改修 -------------------<<<<<

      DataObjectV719.Device.Address.Parameter.CPaperCapability dlgPaper = dlgNetCapability.PaperCapability;
			// Unlike the resolution flags, paper width and compression flags are copied directly,
			// without the helper.
			dlgPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			dlgPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			dlgPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

      DataObjectV719.Device.Address.Parameter.CCompression compression = dlgNetCapability.Compression;
			// The four compression flags are copied directly.
			compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			compression.IsMmr = (source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr);
			compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

      // Set last, so the V719 flag reflects the source entry. In MoveCollection this replaces the
      // Deleted flag of the reused slot.
      tempDest.EditFlag = V34ToV719Common.GetEditFlag(source.EditFlag);
			// Returns the same object that tempDest was filling.
			return dest;
		}
	}
}
