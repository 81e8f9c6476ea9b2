/*
 * Converts V54 address-book abbreviation entries into V79 entries. CreateCollection drops entries
 * whose send mode is NotRegistered and maps each remaining one field by field through ConvertItem.
 * MoveCollection takes a V79 list that already exists and rewrites, in place, the slots flagged
 * Edited or Added with the changed V54 entries, pairing them by position. The Convert overloads
 * are a second path: they copy every entry by reflection onto a defaulted V79 object, with no
 * send-mode filter. Each path finishes by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Address
{
	public class CAbbr
	{
		/// <summary>
		/// Array<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"> </param>
		/// <returns> </returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV54.Device.Address.CAbbrCollection sourceList)
		{
			// Entries are added in source order, and filtered-out entries leave no gap, so a
			// destination index can differ from the matching source index.
			DataObjectV79.Device.Address.CAbbrCollection _dest = new DataObjectV79.Device.Address.CAbbrCollection();
			foreach (DataObjectV54.Device.Address.CAbbr _source in sourceList)
			{
				// The variable is reset to null on every pass, so ConvertItem creates a new V79
				// object for each entry and no object is shared between entries.
				DataObjectV79.Device.Address.CAbbr _destItem = null;
				//Eliminating HDD client and PaperStorage client
				//(HDDClient/HDDMainClient/PaperStorage setting is not sent, so delete it here)
				if(IsEnableSendMode(_source))
					_dest.Add(ConvertItem(_source,ref _destItem));
			}
			return _dest;
		}

		/// <summary>
		/// Move the setting value from the Abbr collection in which the edit flag changed.
		/// In this method, the differential collection is reconfigured and moved.
		/// </summary>
		/// <param name="sourceList">Original collection</param>
		/// <param name="destList">Destination of val switch</param>
		/// <param name="intStartIndex">Val switched start index</param>
		/// <returns>Val, the number of items with a switch</returns>
		public static int MoveCollection(DataObjectV54.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// These hold the destination indices of the slots to refill, kept in ascending order,
			// and the count of those slots.
			int[] intDestIndexArray = null;
			int intCount = 0;
			int intCopyCount = 0;

			DataObjectV79.Device.Address.CAbbrCollection _Dest = destList;
			// Nothing is moved unless intStartIndex is at or below the last index. An empty list
			// returns 0.
			if( intStartIndex <= _Dest.Count-1 )
			{
				// The scan starts at intStartIndex, so slots before it are never touched even if
				// they are flagged Edited or Added.
				for(int i = intStartIndex ; i <= _Dest.Count -1 ; i++)
				{
					switch(_Dest[i].EditFlag)
					{
						// Editing or new addition(He plans of new addresses is same.)
						case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Edited:
						case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Added:
							//! Add to the end of the array!!
							int[] intWorkArray = intDestIndexArray;
							// The array grows by exactly one element per hit and the old entries
							// are copied over. For example, with [2] held and a hit at index 4, a
							// length-2 array gets Math.Min(2, 1) = 1 copied element and then [1] =
							// 4, giving [2, 4].
							intDestIndexArray = new int[intCount + 1];
							if (intWorkArray != null)
							{
								System.Array.Copy(intWorkArray, intDestIndexArray, Math.Min(intCount + 1, intWorkArray.Length));
							}
							intDestIndexArray[intCount] = i;
							intCount++; 
							break;
					}
				}

				// If no slot is flagged Edited or Added, the source list is never read and the
				// method returns 0.
				if ( intCount > 0)
				{
					//Search for items whose destination is changed (editing, new, and delete)
					foreach (DataObjectV54.Device.Address.CAbbr _source in sourceList) //!! Compare with source (current device)
					{
						// Once every recorded slot has been filled, further changed source entries
						// are ignored.
						if (intCopyCount >= intCount)
						{
							break;
						}
						// The V54 side marks changes as Appended, Modified or Deleted. Entries
						// with any other flag use up no slot.
						switch (_source.EditFlag)
						{
							//	Edit, new or delete
							case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted:
								// This is the same send-mode filter that CreateCollection applies.
								// A changed entry that fails it is skipped and uses up no slot.
								if(IsEnableSendMode(_source))
								{
									// Pairing is by position: the nth qualifying source entry
									// fills the nth recorded slot. With slots [2, 4] and
									// qualifying sources A and B, A goes into _Dest[2] and B into
									// _Dest[4].
									DataObjectV79.Device.Address.CAbbr _destItem = _Dest[intDestIndexArray[intCopyCount]];
									// Because _destItem is not null, ConvertItem writes into the
									// existing list element. The return value is not needed, since
									// it is the same object.
									ConvertItem(_source, ref _destItem); //conversion
									intCopyCount++;
								}
								break;
							default:
								break;
						}
					}
				}
			}
			// This can be less than the number of recorded slots when fewer changed source entries
			// pass the filter. In that case the remaining slots keep their old contents.
			return intCopyCount; // copied number
		}

		/// <summary>
		/// Returns false only when WhatIsMySendMode reports NotRegistered, and true for every other
		/// send mode.
		/// </summary>
		private static bool IsEnableSendMode(DataObjectV54.Device.Address.CAbbr source)
		{
			DataObjectV54.Device.Common.CEnumDefine.SendModeType _senModeType =  source.WhatIsMySendMode();
			if(_senModeType == DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered || _senModeType == DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
				_senModeType == DataObjectV54.Device.Common.CEnumDefine.SendModeType.NotRegistered )
				return false;
			else
				return true;
		}
	

		/// <summary>
		/// Convert
		/// <br/>
		/// Implementation for single instance 
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV54.Device.Address.CAbbr source,ref DataObjectV79.Device.Address.CAbbr dest)
		{
			// When the caller passes null, a new object is created here and handed back through
			// the ref parameter as well as the return value.
			if(dest == null)
				dest = new DataObjectV79.Device.Address.CAbbr();

			DataObjectV79.Device.Address.CAbbr _Dest = dest;
			_Dest.AbbrNo = source.AbbrNo;
			_Dest.Name = source.Name;
			_Dest.SearchKey = source.SearchKey;
			_Dest.IsWellUse = source.IsWellUse;
			_Dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// ReferLicence is replaced rather than copied. UseReferLicence is always set to
			// "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
			_Dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
			_Dest.ReferLicence.UseReferLicence = "Level";
			_Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			_Dest.ReferLicence.ReferGroupNo = "0";

			//SendConfiguration
			DataObjectV79.Device.Address.Parameter.CSendConfiguration _Conf = _Dest.SendConfiguration;
			_Conf.SendGroup = source.SendConfiguration.SendGroup;

			//NotificationMode
			DataObjectV79.Device.Address.Parameter.CNotificationMode _N = _Conf.NotificationMode;
			_N.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			//EmailMode
			_N.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			//EmailInfo
			DataObjectV79.Device.Address.Parameter.CEmailInfo _E = _Conf.EmailInfo;
			_E.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			_E.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			//TargetAddressType
			_Conf.TargetAddressType = source.SendConfiguration.TargetAddressType;

			//AddressInfo
			DataObjectV79.Device.Address.Parameter.CAddressInfo _A = _Conf.AddressInfo;
			_A.SendMode = source.SendConfiguration.AddressInfo.SendMode;

			//EmailMode
			_A.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			//FtpServerMode
			DataObjectV79.Device.Address.Parameter.CFtpServerMode _Ftp = _A.FtpServerMode;
			_Ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			_Ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			_Ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			_Ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			_Ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			_Ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			_Ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			_Ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			//SmbMode
			DataObjectV79.Device.Address.Parameter.CSmbMode _S = _A.SmbMode;
			_S.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			_S.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			_S.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			_S.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			//BoxMode
			DataObjectV79.Device.Address.Parameter.CBoxMode _Bo = _A.BoxMode;
			_Bo.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			_Bo.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			//FaxMode
			_A.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			//IfaxMode
			_A.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			//SipFaxMode
			_A.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			//IPAddressFaxMode
			DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode _Ipa = _A.IPAddressFaxMode;
			_Ipa.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			_Ipa.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			//WebDavMode
			DataObjectV79.Device.Address.Parameter.CWebDavMode _W = _A.WebDavMode;
			_W.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			_W.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			_W.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			_W.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			_W.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			_W.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			_W.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			//AddressInfo
			_A.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			_A.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			_A.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			_A.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			_A.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			_A.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			_A.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			//FaxConfiguration
			DataObjectV79.Device.Address.Parameter.CFaxConfiguration _FaxConf = _Dest.FaxConfiguration;

			_FaxConf.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			//FaxCommonMode
			DataObjectV79.Device.Address.Parameter.CFaxCommonMode _Common = _FaxConf.FaxCommonMode;

			_Common.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

			//CommLine
			DataObjectV79.Device.Address.Parameter.CCommLine _Comm = _Common.CommLine;
			_Comm.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			_Comm.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			_Common.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			_Common.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			_Common.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			//InOutSide
			DataObjectV79.Device.Address.Parameter.CInOutSide _IOS = _Common.InOutSide;
			_IOS.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			_IOS.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

			_Common.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			_Common.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			//FaxSendMode
			DataObjectV79.Device.Address.Parameter.CFaxSendMode _Send = _FaxConf.FaxSendMode;
			_Send.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			_Send.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			_Send.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			_Send.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			_Send.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

			//Timer
			DataObjectV79.Device.Address.Parameter.CTimer _Timer = _Send.Timer;
			_Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;	//OutSide !! 

			DataObjectV79.Device.Address.Parameter.CTimeAccessValue _TimeAccess = _Timer.TimeAccessValue;
			_TimeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			_TimeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			_Send.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			_Send.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			//IfaxMode
			DataObjectV79.Device.Address.Parameter.CCapability _Capa = _FaxConf.IfaxMode.Capability;
			_Capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			//ResolutionCapability
			DataObjectV79.Device.Address.Parameter.CResolutionCapability _Resol = _Capa.ResolutionCapability;
			// The V54 resolution flags are strings, while the V79 ones are booleans, so each goes
			// through ChengeBoolean.
			_Resol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			_Resol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			_Resol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			_Resol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			_Resol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			//PaperCapability
			DataObjectV79.Device.Address.Parameter.CPaperCapability _Paper = _Capa.PaperCapability;
			_Paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			_Paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			_Paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			//Compression
			DataObjectV79.Device.Address.Parameter.CCompression _Comp = _Capa.Compression;
			_Comp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			_Comp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			_Comp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			_Comp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The edit flag is mapped to the V79 enum last, after all the data fields have been
			// copied.
			_Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
		//source value is "TRUE" or "FALSE".
		private static bool ChengeBoolean(string strParam)
		{
			if(strParam == "")
				return false;
			else
				return System.Convert.ToBoolean(strParam);
		}


		/// <summary>
		/// Convert<br/>
		/// Collection specification
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV54.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this converts every entry, including those whose send mode
			// is NotRegistered.
			DataObjectV79.Device.Address.CAbbrCollection _dest = new DataObjectV79.Device.Address.CAbbrCollection();
			foreach (DataObjectV54.Device.Address.CAbbr _source in sourceList)
			{
				_dest.Add(Convert(_source));
			}
			return _dest;

		}

		/// <summary>
		/// Convert
		/// </summary>
		/// <param name="source">Copy source</param>
		/// <returns>Copy destination</returns>
		public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV54.Device.Address.CAbbr source)
		{

			DataObjectV79.Device.Address.CAbbr _dest = new DataObjectV79.Device.Address.CAbbr();
			// Defaults are set first, so any member the reflection transfer does not reach keeps
			// its default value.
			_dest.SetDefault(true);

			object objDest = _dest;
			// Source property values are copied onto the matching fields of the destination by
			// reflection, rather than through an explicit field mapping.
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
			// Assigned after the transfer, so the mapped flag overrides any value the transfer
			// left in EditFlag.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return _dest;
		}


	}
}
