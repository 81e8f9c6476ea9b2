/*
 * Converts V711 abbreviated-dial address entries into their V51 counterparts, either one at a time
 * or as whole collections. CreateCollection and MoveCollection both filter entries through
 * IsEnableSendMode and copy each kept entry with ConvertItem, which maps every property by hand
 * and writes fixed reference-licence values. MoveCollection does not add entries: it overwrites
 * destination entries that already exist. The Convert overloads take another route: they start
 * from a defaulted destination, copy by reflection and apply no send-mode filter. Each path ends
 * by mapping EditFlag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using SourceAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection;
using SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr;
using DestAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection;
using DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Common.CCommon;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Address
{
	/// <summary>短縮データ格納クラス</summary>
    public class CAbbr
    {
        /// <summary>全項目のリストを作成する</summary>
        /// <param name="sourceList">変換元となるリスト</param>
        /// <returns>作成した変換先リスト</returns>
        #region CreateCollection(SourceAbbrColl sourceList)

        public static DestAbbrColl CreateCollection(SourceAbbrColl sourceList)
        {
            // The result is always a new collection. Entries whose send mode is None or
            // NotRegistered are dropped, so the count can be smaller than sourceList's, and an
            // empty source gives an empty result. sourceList itself must not be null, because the
            // foreach would throw.
            DestAbbrColl destList = new DestAbbrColl();
            foreach (SourceAbbr source in sourceList)
            {
                // dest is reset to null on every pass, so ConvertItem builds a fresh object for
                // each entry instead of overwriting the previous one.
                DestAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same object it stores in dest, so adding its return
                    // value adds the newly built entry.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        #endregion


        /// <summary>指定されたリスト位置以降の編集状態にフラグが立っている項目を取得してリストを作成する</summary>
        /// <param name="sourceList">変換元となるリスト</param>
        /// <param name="destList">変換先リスト</param>
        /// <param name="intStartIndex">リスト移動開始位置</param>
        /// <returns>移動した項目数</returns>
        #region MoveCollection(SourceAbbrColl sourceList, ref DestAbbrColl destList, int intStartIndex)

        public static int MoveCollection(SourceAbbrColl sourceList, ref DestAbbrColl destList, int intStartIndex)
        {
            // Index holds the destList positions that may be overwritten, in ascending order. It
            // stays null until the first match.
            int[] Index = null;
            // intIdxCount is the number of positions stored in Index.
            int intIdxCount = 0;
            // intItemCount is the number of entries already overwritten, and it is also the value
            // the method returns.
            int intItemCount = 0;
            // Nothing is scanned unless intStartIndex is within the list, so a start beyond the
            // last element, or an empty destList, moves nothing and returns 0.
            if ((intStartIndex < destList.Count))
            {
                // First pass: collect each position from intStartIndex to the end whose V51
                // EditFlag is Appended or Modified. Entries with any other flag are never touched.
                for (int no = intStartIndex; no <= destList.Count - 1; no++)
                {
                    switch (destList[no].EditFlag)
                    {
                        case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified:
                            {
                                // Index grows by one element per match: the old array is copied
                                // into a new array one element longer, and the new position goes
                                // into the last slot.
                                int[] tmpArray = Index;
                                Index = new int[intIdxCount + 1];
                                if (tmpArray != null)
                                {
                                    Array.Copy(tmpArray, Index, Math.Min(intIdxCount + 1, tmpArray.Length));
                                }
                                Index[intIdxCount] = no;
                                intIdxCount += 1;
                                break;
                            }
                    }
                }
                // The second pass runs only if at least one position was collected. Otherwise the
                // source list is not read and 0 is returned.
                if ((intIdxCount > 0))
                {
                    // Qualifying source entries are paired with the collected positions in order.
                    // Example: with Index = [2, 4] and three qualifying sources a, b and c, a
                    // overwrites destList[2], b overwrites destList[4], c is skipped, and the
                    // method returns 2.
                    foreach (SourceAbbr source in sourceList)
                    {
                        // Only V711 entries flagged Registered, Appended or Modified take part. An
                        // entry with any other flag is passed over without using up a position.
                        switch (source.EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                {
                                    if (IsEnableSendMode(source) && intItemCount < intIdxCount)
                                    {
                                        // Index has intIdxCount elements; qualifying source entries
                                        // beyond the collected positions are not written.
                                        DestAbbr dest = destList[Index[intItemCount]];
                                        // dest here is the existing list element, not null, so
                                        // ConvertItem updates it in place and the return value is
                                        // not needed. The element keeps its position in destList.
                                        ConvertItem(source, ref dest);
                                        intItemCount += 1;
                                    }
                                }
                                break;
                        }
                    }
                }
            }
            return intItemCount;
        }
        #endregion

        /// <summary>
        /// An entry is convertible unless WhatIsMySendMode reports None or NotRegistered; every
        /// other send mode value returns true.
        /// </summary>
        private static bool IsEnableSendMode(SourceAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case DataObjectV711.Device.Common.CEnumDefine.SendModeType.None:
                case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    {
                        return false;
                    }
                default:
                    {
                        return true;
                    }
            }
        }

        /// <summary>１項目変換</summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        #region ConvertItem(SourceAbbr source, ref DestAbbr dest)
        public static DestAbbr ConvertItem(SourceAbbr source, ref DestAbbr dest)
        {
            // When dest is null, a new V51 object is created and handed back both through dest and
            // as the return value. Otherwise the caller's object is overwritten field by field.
            if (dest == null)
            {
                dest = new DestAbbr();
            }
            //--------------------------------------------

            //プロパティ-----------------------------------
            //左辺：変換先
            //右辺：変換元

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //構造体---------------------------------------
            //ReferLicence
            dest.ReferLicence = new DataObjectV51.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced by a new object on every call, and its UseReferLicence and
            // ReferGroupNo are set to fixed literals. Only ReferPossibleLevel comes from the
            // source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            //SendConfiguration
            DataObjectV51.Device.Address.Parameter.CSendConfiguration destSendCfg = dest.SendConfiguration;

            // From here on, the nested V51 objects (SendConfiguration, NotificationMode,
            // EmailInfo, AddressInfo and the rest) are read from dest and written in place, not
            // replaced. They must already exist on dest, and the matching nested source objects
            // must be non-null; otherwise a NullReferenceException stops the copy partway and
            // leaves dest half filled.
            destSendCfg.SendGroup = source.SendConfiguration.SendGroup;

            //	NotificationMode
            DataObjectV51.Device.Address.Parameter.CNotificationMode destNMode = destSendCfg.NotificationMode;

            destNMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //	EmailInfo
            DataObjectV51.Device.Address.Parameter.CEmailInfo destEml = destSendCfg.EmailInfo;

            destEml.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEml.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendCfg.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //	AddressInfo
            DataObjectV51.Device.Address.Parameter.CAddressInfo destAddress = destSendCfg.AddressInfo;

            // AddressInfo carries the settings for every destination kind (FTP, SMB, box, fax,
            // IFAX, SIP fax, IP address fax and WebDAV). All of them are copied, whatever SendMode
            // says.
            destAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddress.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //		FtpServerMode
            DataObjectV51.Device.Address.Parameter.CFtpServerMode destFtp = destAddress.FtpServerMode;

            destFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //		SmbMode
            DataObjectV51.Device.Address.Parameter.CSmbMode destSmb = destAddress.SmbMode;

            destSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //		BoxMode
            DataObjectV51.Device.Address.Parameter.CBoxMode destBox = destAddress.BoxMode;

            destBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //		FaxMode
            destAddress.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //		IfaxMode
            destAddress.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //		SipFaxMode
            destAddress.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //		IPAddressFaxMode
            DataObjectV51.Device.Address.Parameter.CIPAddressFaxMode destIP = destAddress.IPAddressFaxMode;

            destIP.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIP.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //		WebDavMode
            DataObjectV51.Device.Address.Parameter.CWebDavMode destDav = destAddress.WebDavMode;

            destDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            destAddress.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddress.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //SmimeSetting
            destAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //構造体
            //FaxConfiguration
            DataObjectV51.Device.Address.Parameter.CFaxConfiguration destFax = dest.FaxConfiguration;
            // FaxConfiguration follows the same in-place pattern as SendConfiguration, so its
            // nested objects must also already exist on dest.
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //	FaxCommonMode
            DataObjectV51.Device.Address.Parameter.CFaxCommonMode destComm = destFax.FaxCommonMode;

            destComm.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //		CommLine
            DataObjectV51.Device.Address.Parameter.CCommLine destLine = destComm.CommLine;

            destLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;


            destComm.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destComm.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destComm.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV51.Device.Address.Parameter.CInOutSide destSide = destComm.InOutSide;

            destSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destComm.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;//NoｏｆOriginal追加
            destComm.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;//NoｏｆOriginal追加
            //	FaxSendMode
            DataObjectV51.Device.Address.Parameter.CFaxSendMode destSend = destFax.FaxSendMode;

            destSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            destSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV51.Device.Address.Parameter.CTimer destTimer = destSend.Timer;

            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV51.Device.Address.Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;

            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;


            destSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //	IfaxMode
            DataObjectV51.Device.Address.Parameter.CCapability destCap = destFax.IfaxMode.Capability;

            destCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV51.Device.Address.Parameter.CResolutionCapability destRes = destCap.ResolutionCapability;

            // The V711 resolution capabilities are strings while the V51 ones are booleans, so
            // each value goes through ChengeBoolean.
            destRes.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destRes.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destRes.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destRes.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destRes.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);


            DataObjectV51.Device.Address.Parameter.CPaperCapability destPaper = destCap.PaperCapability;

            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV51.Device.Address.Parameter.CCompression destComp = destCap.Compression;

            destComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }


        /// <summary>
        /// An empty string maps to false. Any other text goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any case with surrounding white space, returns false for a null
        /// string, and throws FormatException on other text, so one bad value aborts the whole
        /// ConvertItem call.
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

        #endregion

		/// <summary>複数項目リスト変換</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        #region Convert(SourceAbbrColl sourceList)

        public static DestAbbrColl Convert(SourceAbbrColl sourceList)
        {
            // Unlike CreateCollection, this converts every source entry, including those with send
            // mode None or NotRegistered, so the result has exactly as many entries as sourceList,
            // in the same order.
            DestAbbrColl destList = new DestAbbrColl();
            foreach (SourceAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        #endregion

		/// <summary>1項目変換</summary>
        /// <param name="source">変換元</param>
        /// <returns>項目リスト</returns>
        #region Convert(SourceAbbr source)

        public static DestAbbr Convert(SourceAbbr source)
        {
            // SetDefault(true) runs first, so any destination member the reflective copy does not
            // reach keeps its default value.
            DestAbbr dest = new DestAbbr();
            //1項目(デフォルトの短縮)を作る
            dest.SetDefault(true);
            //要素を置き換える
			object cmCast=dest;
			// Transfer takes its target as a ref object, hence the cast through cmCast. The method
			// keeps using dest afterwards, so the result depends on Transfer filling that same
			// instance rather than replacing cmCast.
			CTransferByReflection.Transfer(source, ref cmCast, CTransferByReflection.CopyMethod.FieldToProp);

            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The EditFlag assignment above comes after Transfer, so the mapped value overrides
            // anything the reflective copy wrote to that property.
            return dest;
        }

        #endregion
    }

}
