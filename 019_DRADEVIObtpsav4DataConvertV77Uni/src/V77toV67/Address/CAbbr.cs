/*
 * Converts V77 abbreviation (address) entries into V67 entries by two routes. CreateCollection and
 * ConvertItem copy each setting explicitly and drop entries whose send mode is NotRegistered.
 * Convert copies through SetDefault and reflection, and keeps every entry. MoveCollection reuses
 * existing V67 entries flagged Appended, overwriting them in place with eligible V77 entries.
 * Every route ends by mapping EditFlag through CCommon.GetEditFlag, so the mapped flag wins over
 * anything copied before it.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Common;
using DataObjectV77_Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV77_Parameter = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DataObjectV67_Parameter = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DataObjectV67_Device = DRADEVIO.bt.psa.v4.DataObjectV67.Device;
using DataObjectV77_Device = DRADEVIO.bt.psa.v4.DataObjectV77.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV67.Address
{
    public class CAbbr
    {

		/// <summary>
		/// Builds a new V67 collection from the registered entries only, keeping source order. For
		/// example, three source entries with one NotRegistered give a result of two. A null
		/// sourceList throws NullReferenceException in the foreach.
		/// </summary>
		public static DataObjectV67_Device.Address.CAbbrCollection
			CreateCollection(DataObjectV77_Device.Address.CAbbrCollection sourceList)
		{
			DataObjectV67_Device.Address.CAbbrCollection result = new DataObjectV67_Device.Address.CAbbrCollection();
			foreach (DataObjectV77_Device.Address.CAbbr item in sourceList)
			{
				// work is reset to null for every entry, so ConvertItem allocates a fresh V67
				// entry each time instead of overwriting the previous one.
				DataObjectV67_Device.Address.CAbbr work = null;

				if (IsEnableSendMode(item))
				{
					result.Add(ConvertItem(item, ref work));
				}

			}
			return result;
		}

		/// <summary>
		/// コレクションクラスの内容を移動する（Appendで使用）
		/// </summary>
		/// <param name="sourceList">元であるコレクションクラス</param>
		/// <param name="destList">先となるコレクションクラス</param>
		/// <param name="intStartIndex">移行先リストの追加する場所</param>
		public static int
			 MoveCollection(DataObjectV77_Device.Address.CAbbrCollection sourceList,
						 ref DataObjectV67_Device.Address.CAbbrCollection destList,
						 int intStartIndex)
		{

			// MoveCollection first records the positions of Appended entries in destList, from
			// intStartIndex to the end. It then fills those positions in order with source entries
			// that are neither Appended nor NotRegistered, and returns how many it filled.
			// Example: dest has 5 entries, start is 2, and positions 2 to 4 are Appended, Normal,
			// Appended, so the positions are [2,4]. Source entries A (Appended), B, C
			// (NotRegistered), D and E give B to 2 and D to 4, and the method returns 2.
			int[] intAddIndex = null;
			int i = 0;
			int j = 0;
			// Alreadys refers to the same collection as destList. Entries are changed in place,
			// and destList itself is never reassigned.
			DataObjectV67_Device.Address.CAbbrCollection Alreadys = destList;
			// The scan runs whenever intStartIndex lies within the list, including when only one
			// entry lies at or after it.
			if (intStartIndex <= Alreadys.Count - 1)
			{
				for (int index = intStartIndex; index <= Alreadys.Count - 1; index++)
				{
					// 新規追加になった部分の抽出
					switch (Alreadys[index].EditFlag)
					{
						case DataObjectV67_Device.Common.CEnumDefine.EEditFlag.Appended:
							// The array grows by one slot per match; Array.Resize on the initial
							// null array creates a one-element array.
							Array.Resize(ref intAddIndex, i + 1);
							intAddIndex[i] = index;
							i += 1;
							break;
					}
				}

				// With no Appended entries in range, the source is never scanned and 0 is
				// returned.
				if (i > 0)
				{
					foreach (DataObjectV77_Device.Address.CAbbr item in sourceList)
					{
						// Stops once every collected position has been filled. Remaining eligible
						// source entries are ignored, and the return value never exceeds the
						// number of positions.
						if (j >= i)
							break;
						switch (item.EditFlag)
						{
							// Source entries that are themselves Appended are skipped and do not
							// consume a position.
							case DataObjectV77_Device.Common.CEnumDefine.EEditFlag.Appended:
								break;
							default:
								if (IsEnableSendMode(item))
								{
									// Passing the existing entry makes ConvertItem overwrite it
									// rather than allocate a new one. Its EditFlag is then
									// replaced by the mapped source flag, so it no longer reads
									// Appended unless the source's flag maps to that.
									DataObjectV67_Device.Address.CAbbr work = Alreadys[intAddIndex[j]];
									ConvertItem(item, ref work);
									j++;
								}
								break;
						}
					}


				}
			}
			return j;
		}

		/// <summary>
		/// CAbbrの該当項目が有効か返します。
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		static bool IsEnableSendMode(DataObjectV77_Device.Address.CAbbr source)
		{
			// Only NotRegistered counts as disabled; every other send mode is treated as enabled.
			DataObjectV77_Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
			switch (sendMode)
			{
				case DataObjectV77_Device.Common.CEnumDefine.SendModeType.NotRegistered:
					return false;
			}
			return true;
		}

		public static DataObjectV67_Device.Address.CAbbr
			 ConvertItem(DataObjectV77_Device.Address.CAbbr source, ref DataObjectV67_Device.Address.CAbbr dest)
		{
			// A null dest gets a new entry, which the caller sees through the ref parameter. The
			// method always returns the same object it filled.
			if (dest == null)
			{
				dest = new DataObjectV67_Device.Address.CAbbr();
			}

			DataObjectV67_Device.Address.CAbbr o = dest;
			o.AbbrNo = source.AbbrNo;
			o.Name = source.Name;
			o.SearchKey = source.SearchKey;
			o.IsWellUse = source.IsWellUse;
			o.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence is always replaced, not filled. Only the level comes from the source:
			// the mode is fixed to "Level" and the group number to "0", whatever the source held.
			o.ReferLicence = new DataObjectV67_Parameter.CReferLicence();

			o.ReferLicence.UseReferLicence = "Level";
			o.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			o.ReferLicence.ReferGroupNo = "0";

			// From here on, values are written into nested objects that dest already holds, rather
			// than replacing them. Each nested object on both dest and source must be non-null, or
			// a NullReferenceException is thrown partway through. In that case the fields written
			// before it keep their new values.
			DataObjectV67_Parameter.CSendConfiguration sendConfiguration = o.SendConfiguration;
			sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

			DataObjectV67_Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
			notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			DataObjectV67_Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
			emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

			DataObjectV67_Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
			addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			DataObjectV67_Parameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
			ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			DataObjectV67_Parameter.CSmbMode smbMode = addressInfo.SmbMode;
			smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			DataObjectV67_Parameter.CBoxMode boxMode = addressInfo.BoxMode;
			boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			DataObjectV67_Parameter.CIPAddressFaxMode iPAddressFaxMode = addressInfo.IPAddressFaxMode;
			iPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			iPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			DataObjectV67_Parameter.CWebDavMode webDavMode = addressInfo.WebDavMode;
			webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			{
				addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
				addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
				addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
				addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			}
			{
				addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
			}

			{

				DataObjectV67_Parameter.CFaxConfiguration faxConfiguration = o.FaxConfiguration;

				faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

				DataObjectV67_Parameter.CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;

				faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

				DataObjectV67_Parameter.CCommLine commLine = faxCommonMode.CommLine;
				commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
				commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

				faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
				faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
				faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

				DataObjectV67_Parameter.CInOutSide inOutSide = faxCommonMode.InOutSide;
				inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
				inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

				faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
				faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


				DataObjectV67_Parameter.CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;

				faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
				faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
				faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
				faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
				faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

				DataObjectV67_Parameter.CTimer timer = faxSendMode.Timer;
				timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

				DataObjectV67_Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
				timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
				timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

				faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
				faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


				{
					DataObjectV67_Parameter.CCapability capability = faxConfiguration.IfaxMode.Capability;
					capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

					DataObjectV67_Parameter.CResolutionCapability resolutionCapability = capability.ResolutionCapability;
					// The V77 resolution flags are strings, unlike the neighbouring flags that are
					// copied directly, so each goes through ChengeBoolean.
					resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
					resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
					resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
					resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
					resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

					DataObjectV67_Parameter.CPaperCapability paperCapability = capability.PaperCapability;
					paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
					paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
					paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

					DataObjectV67_Parameter.CCompression compression = capability.Compression;
					compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
					compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
					compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
					compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
				}
			}

			// EditFlag is mapped last, so it also applies when dest is an existing entry reused by
			// MoveCollection.
			o.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

		/// <summary>
		/// An empty string gives false. Null also ends up false, because Convert.ToBoolean returns
		/// false for a null string. Text such as "True" or "false" parses case-insensitively, and
		/// any other text throws FormatException.
		/// </summary>
		private static bool ChengeBoolean(string strParam)
		{
			if (strParam == "")
			{
				return false;
			}
			else
			{
				return System.Convert.ToBoolean(strParam);
			}
		}


		/// <summary>
		/// Converts every entry in order, including NotRegistered ones, which CreateCollection
		/// would drop. A null sourceList throws in the foreach.
		/// </summary>
		public static DataObjectV67_Device.Address.CAbbrCollection
            Convert(DataObjectV77_Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV67_Device.Address.CAbbrCollection result = new DataObjectV67_Device.Address.CAbbrCollection();
            foreach (DataObjectV77_Device.Address.CAbbr item in sourceList)
            {
                result.Add(Convert(item));
            }
            return result;

        }

        public static DataObjectV67_Device.Address.CAbbr
            Convert(DataObjectV77_Device.Address.CAbbr source)
        {
            DataObjectV67_Device.Address.CAbbr result = new DataObjectV67_Device.Address.CAbbr();

            // SetDefault(true) runs before the transfer, so members the transfer does not reach
            // keep their default values.
            result.SetDefault(true);      //多くの初期化が必要だからです……。

            // 現在は名前空間やクラス名が違うだけのコピペでいけるようだ。
            Object tmp = result;
            // The transfer takes its destination by ref as an Object, so result is passed through
            // tmp. The method goes on using result, not tmp.
            CTransferByReflection.Transfer(source, ref tmp, CTransferByReflection.CopyMethod.FieldToProp);



			// Set after the transfer so the mapped flag replaces whatever the transfer wrote into
			// EditFlag.
			result.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return result;
        }
    }
}
