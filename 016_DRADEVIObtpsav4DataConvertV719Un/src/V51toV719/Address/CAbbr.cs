/*
 * Converts address-book abbreviation entries from the V51 model to V719 objects. CreateCollection
 * builds a new list, dropping entries whose send mode is not registered, IP-address fax or SIP
 * fax, and fills each kept entry field by field through ConvertItem. MoveCollection reuses
 * existing destination slots instead: from a start index it finds entries flagged Deleted or
 * Modified and overwrites them, in order, with appended or registered source entries. Convert
 * takes a second route, copying every entry without the send-mode filter onto defaulted objects
 * through CTransferByReflection. Every route sets the destination EditFlag last through
 * CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Common;
using Abbr = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr;
using CAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection;
using CAbbrCollectionSource = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection;
using CAbbrSource = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using CEnumDefineSource = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Address
{
	/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr"]/*' />
	public class CAbbr
	{
		/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr.CreateCollection"]/*' />
		public static CAbbrCollection CreateCollection( CAbbrCollectionSource sourceList )
		{
			CAbbrCollection destList = new CAbbrCollection();

			// Each accepted source entry yields one new Abbr. A filtered entry leaves no gap, so
			// positions in the result need not match positions in the source.
			foreach( CAbbrSource source in sourceList )
			{
				// dest starts null, so ConvertItem allocates a new Abbr for this entry.
				Abbr dest = null;

				if( IsEnableSendMode(source) )
				{
					destList.Add( ConvertItem(source, ref dest) );
				}
			}
			
			return destList;
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr.MoveCollection"]/*' />
		public static int MoveCollection( CAbbrCollectionSource sourceList, ref CAbbrCollection destList, int intStartIndex )
		{
			// Holds, in ascending order, the destList indexes that may be overwritten.
			// intArraySize is its length, and intcnt counts the slots filled so far and is also
			// the return value.
			int[] arrEditFlagIndex = null;
			int intArraySize = 0;
			int intcnt = 0;

			// When intStartIndex is beyond the last index, nothing is
			// collected or written and 0 is returned.
			if( intStartIndex <= destList.Count - 1)
			{
				//Delete or Modify Item's IDs
				for( int i = intStartIndex; i <= destList.Count - 1; i++ )
				{
					// Example: destList flags Registered, Deleted, Modified, Deleted with
					// intStartIndex 1 give indexes 1, 2 and 3. Two appended source entries that
					// pass the send-mode check then overwrite slots 1 and 2, slot 3 keeps its old
					// content, and 2 is returned.
					CEnumDefine.EEditFlag eFlag = destList[i].EditFlag;

					if( eFlag == CEnumDefine.EEditFlag.Deleted || eFlag == CEnumDefine.EEditFlag.Modified )
					{
						// The array grows by one on each hit: the old array is copied into a new
						// one a slot larger. Because re.Length always equals intArraySize here,
						// the Min copies the whole old array.
						int[] re = arrEditFlagIndex;
						arrEditFlagIndex = new int[intArraySize + 1];
						if (re != null)
						{
							System.Array.Copy(re, arrEditFlagIndex, System.Math.Min(intArraySize+1,re.Length));
						}
						arrEditFlagIndex[intArraySize] = i;
						intArraySize++;
					}
				}

				//Move Collection
				if( intArraySize > 0 )
				{
					// Source entries are taken in list order and the collected slots are consumed
					// in index order. Once every slot is used, the remaining source entries are
					// skipped; surplus entries are never appended to destList.
					foreach( CAbbrSource source in sourceList )
					{
						CEnumDefineSource.EEditFlag eFlag = source.EditFlag;
				
						if( eFlag == CEnumDefineSource.EEditFlag.Appended ||
							eFlag == CEnumDefineSource.EEditFlag.Registered || eFlag == CEnumDefineSource.EEditFlag.Registered )
						{
							if( IsEnableSendMode(source) && intcnt < intArraySize )
							{
								// dest refers to the object already in destList, so ConvertItem
								// updates it in place and the slot keeps the same object. Its
								// EditFlag is replaced by the source's mapped flag.
								Abbr dest = destList[arrEditFlagIndex[intcnt]];
								ConvertItem(source, ref dest);
								intcnt++;
							}
						}
					}
				}
			}

			return intcnt;
		}

		static private bool IsEnableSendMode( CAbbrSource source )
		{
			// Only the three modes tested below are rejected; every other mode passes.
			CEnumDefineSource.SendModeType eMode = source.WhatIsMySendMode();

			if( eMode == CEnumDefineSource.SendModeType.NotRegistered ||
				eMode == CEnumDefineSource.SendModeType.IPAddressFax || eMode == CEnumDefineSource.SendModeType.SipFax )
			{
				return false;
			}
			else
			{
				return true;
			}
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr.ConvertItem"]/*' />
		public static Abbr ConvertItem( CAbbrSource source, ref Abbr dest )
		{
			// A null dest gets a new Abbr. A non-null one, as MoveCollection passes, is
			// overwritten in place and also returned.
			if( dest == null ) { dest = new Abbr(); }
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// ReferLicence is always replaced with a new object. The use type becomes the fixed
			// string Level and the group number "0"; only the reference level comes from the
			// source.
			dest.ReferLicence = new CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";

			// SendConfiguration
			CSendConfiguration destSendConfiguration = dest.SendConfiguration;

			// The nested objects written below are read from dest, not created, so they must
			// already exist on the Abbr; a null one throws NullReferenceException. The same holds
			// for every nested source object read here.
			destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			// NotificationMode
			CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
			destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			// EmailInfo
			CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;

			destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;			
			destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			// AddressInfo
			CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;

			destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

			// Email
			destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			// FTP
			CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
			destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;	
			destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			// SMB
			CSmbMode destSmbMode = destAddressInfo.SmbMode;
			destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			// Box
			CBoxMode destBoxMode = destAddressInfo.BoxMode;
			destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;	
			destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			// FAX
			destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			// IFax
			destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			// IPAddressFAX
			CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
			destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			// WebDav
			CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
			destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;	
			destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;	
			destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			// S/MIME
			destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
			// FaxConfiguration
			CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
			destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // FaxCommonMode
            CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			// OrigCommunicate
			CCommLine destCommLine = destFaxCommonMode.CommLine;
			destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
			destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			// FaxSendMode
			CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
			destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			// Timer
			CTimer destTimer = destFaxSendMode.Timer;
			destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
			destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // IfaxMode
            CIfaxCapability destIfaxMode = destFaxConfiguration.IfaxMode;
			// Capability
			CCapability destCapability = destIfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
			// The source holds the resolution flags as strings, which ChengeBoolean turns into
			// bools.
			destResolutionCapability.IsResol200_100 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 );
			destResolutionCapability.IsResol200_200 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 );
			destResolutionCapability.IsResol300_300 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300 );
			destResolutionCapability.IsResol400_400 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 );
			destResolutionCapability.IsResol600_600 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 );
			// Paper
			CPaperCapability destPaperCapability = destCapability.PaperCapability;
			destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			// Compression
			CCompression destCompression = destCapability.Compression;
			destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
			// The edit flag is mapped between the two enum types by CCommon rather than copied
			// directly.
			dest.EditFlag = CCommon.GetEditFlag( source.EditFlag );

			return dest;
		}

		private static bool ChengeBoolean(string strParam)
		{
			// An empty string counts as false. Any other value goes to Convert.ToBoolean, which
			// accepts True or False in any letter case and throws FormatException for anything
			// else.
			if(strParam == "")
			{
				return false;
			}
			else
			{
				return System.Convert.ToBoolean(strParam);
			}
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr.Convert.1"]/*' />
		public static CAbbrCollection Convert( CAbbrCollectionSource sourceList )
		{
			CAbbrCollection destList = new CAbbrCollection();
			// Unlike CreateCollection, every source entry is converted with no send-mode filter,
			// so destination positions match source positions.
			foreach( CAbbrSource source in sourceList )
			{
				destList.Add( Convert(source) );
			}
			return destList;
		}

		/// <include file='Comment.xml' path='Comment/Item[@name="CAbbr.Convert.2"]/*' />
		public static Abbr Convert( CAbbrSource source )
		{
			Abbr dest = new Abbr();
			// Defaults are applied first, so any field the transfer does not write keeps its
			// default value.
			dest.SetDefault(true);
			object objDest = dest;
			// dest is passed through an object variable because Transfer takes a ref object. The
			// PropToField mode is handed to CTransferByReflection, whose rules decide which
			// members are written.
			CTransferByReflection.Transfer( source, ref objDest, CTransferByReflection.CopyMethod.PropToField );
			// EditFlag is set after the transfer, so this mapped value is the one the entry ends
			// up with.
			dest.EditFlag = CCommon.GetEditFlag( source.EditFlag );
			return dest;
		}
	}
}
