// Written from the V711toV31 copy of this class in DataConvertV711 (014), read as V7.22.
using System;

using V3Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V4Device = DRADEVIO.bt.psa.v4.DataObjectV722.Device;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV31.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV31.Address {
    /// <summary>
	/// 短縮先情報Convert
	/// </summary>
	public class CAbbr {	   
		/// <summary>
		/// Returns a new list holding only entries that pass IsEnableSendMode. The result can
		/// therefore be shorter than sourceList, and positions need not line up.
		/// </summary>
		public static V3Device.Address.CAbbrCollection CreateCollection(V4Device.Address.CAbbrCollection sourceList) {
			V3Device.Address.CAbbrCollection outList = new V3Device.Address.CAbbrCollection();
			foreach (V4Device.Address.CAbbr source in sourceList) {
				// Null on each pass, so ConvertItem allocates a new destination record for every
				// entry.
				V3Device.Address.CAbbr dest = null;
				if(IsEnableSendMode(source)){
					outList.Add(ConvertItem(source, ref dest));	
				}
			}
			return outList;
		}
		
		/// <summary>
		/// コピー先のリストに対して、上書きを行う。戻り値は上書き件数を表す。
		/// </summary>
		/// <param name="sourceList">入力リスト</param>
		/// <param name="destList">出力リスト</param>
		/// <param name="intStartIndex">出力リスト上書き開始位置</param>
		/// <returns>上書き件数</returns>
		public static int MoveCollection(V4Device.Address.CAbbrCollection sourceList, ref V3Device.Address.CAbbrCollection destList, int intStartIndex) {
			// Destination indexes that may be overwritten, in ascending order. The array grows by
			// one element each time a slot is found.
			int[] arryDestIndexList = null;
			int intDestCnt = 0;
			int intReturnValue = 0;
				
			// Same object as destList. The ref is never reassigned, and entries are changed in
			// place.
			V3Device.Address.CAbbrCollection CollectionTmp = destList;
			// With intStartIndex past the last index the method returns 0 and leaves
			// destList untouched.
			if (intStartIndex <= CollectionTmp.Count - 1) {
				// まず、コピー先の編集フラグ変更可能項目を調べ、
				// arryDestIndexListに、このIndexを列挙する。
				for(int intIndex = intStartIndex; intIndex <= CollectionTmp.Count - 1; intIndex++) {
					V3Device.Common.CEnumDefine.EEditFlag flag = CollectionTmp[intIndex].EditFlag;
					// From intStartIndex onward, destination entries flagged Modified or Appended
					// are the writable slots. Source items, by contrast, also qualify when
					// Deleted.
					if (flag == V3Device.Common.CEnumDefine.EEditFlag.Modified || flag == V3Device.Common.CEnumDefine.EEditFlag.Appended) {
						int[] arryTmps = arryDestIndexList;
						// Grow-by-one copy. Example: with slots {2} found and intIndex = 6, the
						// array becomes {2, 6} and intDestCnt becomes 2.
						arryDestIndexList = new int[(intDestCnt + 1)];
						
						if(arryTmps!=null){
							// Math.Min here always equals arryTmps.Length, since the old array
							// holds intDestCnt elements.
							Array.Copy(arryTmps, arryDestIndexList, Math.Min(intDestCnt +1, arryTmps.Length));
						}						
						
						arryDestIndexList[intDestCnt] = intIndex;
						
						intDestCnt++;
					}
				}

				// Without any writable slot nothing is converted, and 0 is returned.
				if (intDestCnt > 0) {
					// 取込み元のIndexを読んでいき、
					int intCnt = 0;
					// Walks source items in order. Each qualifying one takes the next slot.
					foreach (V4Device.Address.CAbbr sourceItem in sourceList) {
						// This break leaves the foreach, so no more source items are examined once
						// all slots are used.
						if (intCnt >= intDestCnt) break;
						V4Device.Common.CEnumDefine.EEditFlag flag = sourceItem.EditFlag;
						// Source items qualify when flagged Modified, Appended or Deleted and
						// their send mode passes IsEnableSendMode. A rejected item uses no slot.
						// Example: slots {2, 6} and source [A Modified, B Deleted with Ifax, C
						// Appended] write A to 2 and C to 6, and 2 is returned.
						if (flag == V4Device.Common.CEnumDefine.EEditFlag.Modified || flag == V4Device.Common.CEnumDefine.EEditFlag.Appended || flag == V4Device.Common.CEnumDefine.EEditFlag.Deleted) {
							if(IsEnableSendMode(sourceItem)){
								//MC-NV18000対応
								//逆変換により既設定を維持する
								//入力リスト全レコードを変換する→ConvertItem内で逆変換しているレコードがあるので、次に出力リストへの書き込みをする
								V3Device.Address.CAbbr outDest = CollectionTmp[arryDestIndexList[intCnt]];
								// outDest is not null, so ConvertItem overwrites the collection's
								// existing record instead of creating a new one.
								ConvertItem(sourceItem, ref outDest);
								
								intCnt++;
							}
						}
					}
					// The count of records actually overwritten, at most intDestCnt.
					intReturnValue = intCnt;
				}
			}
			return intReturnValue;
		}
		
		/// <summary>
		/// Decides from the mode WhatIsMySendMode reports. NotRegistered, Ifax and SipFax entries
		/// are excluded from conversion, and every other mode is accepted.
		/// </summary>
		private static bool IsEnableSendMode(V4Device.Address.CAbbr source)
		{
			V4Device.Common.CEnumDefine.SendModeType  sendMode =  source.WhatIsMySendMode();
			if(
				sendMode ==  V4Device.Common.CEnumDefine.SendModeType.NotRegistered
				|| sendMode ==  V4Device.Common.CEnumDefine.SendModeType.NotRegistered
				|| sendMode ==  V4Device.Common.CEnumDefine.SendModeType.Ifax
				|| sendMode ==  V4Device.Common.CEnumDefine.SendModeType.SipFax
				){
				return false;	
			}
			return true;	
		}
		
		
		/// <summary>
        /// 短縮先情報をV3形式に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static V3Device.Address.CAbbr ConvertItem(V4Device.Address.CAbbr source, ref V3Device.Address.CAbbr dest) {
            // With a null dest a new V3.1 record is made. Otherwise the given one is updated and
            // the same reference is returned.
            if (dest == null) {
                dest = new V3Device.Address.CAbbr();
            }
            V3Device.Address.CAbbr lst = dest;
			
            lst.AbbrNo = source.AbbrNo;
            lst.Name = source.Name;
            lst.SearchKey = source.SearchKey;
            lst.IsWellUse = source.IsWellUse;
            lst.EnableCommunicationSetting = source.EnableCommunicationSetting;
			
            // ReferLicence is always replaced by a new object fixed to "Level" with group "0".
            // Only ReferPossibleLevel comes from the source.
            lst.ReferLicence = new V3Device.Address.Parameter.CReferLicence();
            lst.ReferLicence.UseReferLicence = "Level";
            lst.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            lst.ReferLicence.ReferGroupNo = "0";
			
            // Nested objects on lst such as SendConfiguration are written into, not replaced, so
            // they must already exist on dest.
            lst.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			
            lst.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            lst.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			
            lst.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            lst.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            
            lst.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			
            lst.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            lst.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			
            lst.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP, SMB, box, fax and other address sub-settings are copied unchanged, one field at
            // a time.
            lst.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            lst.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            lst.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            lst.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            lst.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            lst.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            lst.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			
            lst.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            lst.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            lst.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            lst.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			
            lst.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            lst.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			
            lst.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			
            lst.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            
            lst.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            
            lst.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            lst.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            
            lst.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            lst.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			
            lst.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            lst.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            lst.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            lst.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // S/MIME settings and data are carried over as they are.
            lst.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
			
            lst.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			
            lst.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            lst.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo =
										source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			lst.FaxConfiguration.FaxCommonMode.CommLine.Line = 
                                        source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            if(source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
            	source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4")){
				lst.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
			}
            lst.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            lst.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            lst.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            lst.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            lst.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            lst.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // Common fax settings are copied unchanged.
            lst.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			
            lst.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            lst.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            lst.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            lst.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            lst.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            lst.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            lst.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            lst.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            lst.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            // Fax send options, timer values, TxSUB and TxPWD are copied unchanged.
            lst.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			
            lst.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			
            // Resolution flags are strings in V7.22 and booleans in V3.1. ChengeBoolean converts
            // each one.
            lst.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            lst.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            lst.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            lst.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            lst.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			
            lst.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            lst.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            lst.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			
            lst.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            lst.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            lst.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            // Compression flags are already booleans on both sides and are copied directly.
            lst.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // GetEditFlag maps the V7.22 flag to the V3.1 enum.
            lst.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
		
		/// <summary>
		/// An empty string gives false. Any other value goes to Convert.ToBoolean, which returns
		/// false for null, accepts "True"/"False" in any letter case, and throws FormatException
		/// for other text.
		/// </summary>
		private static bool ChengeBoolean(string strParam) {
			if (string.Empty == strParam) {
				return false;
			} else {
				return System.Convert.ToBoolean(strParam);
			}
		}

		/// <summary>
		/// V4からV3へ変換
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static V3Device.Address.CAbbrCollection Convert(V4Device.Address.CAbbrCollection sourceList) {
			// Unlike CreateCollection, this converts every entry with no send-mode filter, using
			// the reflection-based copy.
			V3Device.Address.CAbbrCollection changeList = new V3Device.Address.CAbbrCollection();
			foreach (V4Device.Address.CAbbr source in sourceList) {
				changeList.Add(Convert(source));
			}
			return changeList;
		}

		/// <summary>
		/// V4からV3へ変換
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static V3Device.Address.CAbbr Convert(V4Device.Address.CAbbr source) {
			V3Device.Address.CAbbr dest = new V3Device.Address.CAbbr();
			// SetDefault(true) runs first, so fields that the copy below does not touch keep the
			// values it set.
			dest.SetDefault(true);

			//まず名前の形式を合わせつつCopy
			object wkDest = dest;
			// Transfer takes its target as a ref object, hence the object local. The copy maps
			// source fields to destination properties, and the code then continues with dest.
			CTransferByReflection.Transfer(source, ref wkDest, CTransferByReflection.CopyMethod.FieldToProp);

			//EditFlagの変更
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// Always a newly created record. This overload never writes into an existing one.
			return dest;
		}
		
	}
}
