//---------------------------------------------------------------------
//
//  CAbbr.cs
//
//      アドレス帳略称データ（個人情報）の変換処理を行う
//
//---------------------------------------------------------------------

using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using ABBRv71 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using ABBRv61 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address;
using CONVv71 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using COMMONv71 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using COMMONv61 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV611.Address
{

	/// <summary>
	/// アドレス帳略称データ（個人情報）の変換クラス
	/// </summary>
	public class CAbbr
	{
        /// <summary>
        /// コンバート用API
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static ABBRv61.CAbbrCollection CreateCollection(ABBRv71.CAbbrCollection sourceList)
        {
            // 返却用インスタンス
            ABBRv61.CAbbrCollection destList = new ABBRv61.CAbbrCollection();
            // Entries that IsEnableSendMode rejects are dropped, so the result can be shorter than
            // the source. For example, five source entries with one Ifax entry give four results.
            // Order is kept for the rest, and a null sourceList throws when enumerated.
            foreach (ABBRv71.CAbbr abbr in sourceList)
            {
                // dest is reset to null for each entry so that ConvertItem creates a fresh object.
                // Without this, the previous entry's object would be overwritten and added again.
                ABBRv61.CAbbr dest = null;
                if (IsEnableSendMode(abbr))
                {
                    // ConvertItem both fills dest through ref and returns it, so the added object
                    // is the newly created one.
                    destList.Add(ConvertItem(abbr, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// コンバート用API
        /// </summary>
        /// <param name="sourceList">コンバート元リスト</param>
        /// <param name="destList">コンバート先リスト</param>
        /// <param name="intStartIndex">コンバート先のコンバート開始Index(0開始Index)</param>
        /// <returns></returns>
        public static int MoveCollection(ABBRv71.CAbbrCollection sourceList,
            ref ABBRv61.CAbbrCollection destList, int intStartIndex)
        {
            // tmpNo will hold the destList indices, from intStartIndex on, whose edit flag is
            // Modified or Deleted. flagCount is its length.
            int[] tmpNo = null;
            int flagCount = 0;
            // moveCounter counts source entries written into destList and is the return value.
            int moveCounter = 0;
            // Nothing is moved when the start index is beyond the last slot, and zero is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // The scan covers destList from intStartIndex through its last slot. Slots before
                // intStartIndex are never considered for overwriting.
                for (int ii = intStartIndex; ii <= destList.Count - 1; ii++)
                {
                    COMMONv61.CEnumDefine.EEditFlag eFlag = destList[ii].EditFlag;
                    // Only Modified and Deleted slots are treated as free to overwrite. Slots with
                    // any other flag keep their contents.
                    if (eFlag == COMMONv61.CEnumDefine.EEditFlag.Modified || eFlag == COMMONv61.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The array is grown by one element per hit by copying the old array into
                        // a new one of length flagCount + 1.
                        int[] tmpArray = tmpNo;
                        tmpNo = new int[flagCount + 1];
                        if (tmpArray != null)
                        {
                            // tmpArray always has length flagCount here, so Math.Min picks
                            // tmpArray.Length and every earlier index is copied.
                            Array.Copy(tmpArray, tmpNo, Math.Min((flagCount + 1), tmpArray.Length));
                        }
                        // For example, with five slots flagged Registered, Modified, Registered,
                        // Deleted, Registered and a start index of 0, tmpNo ends as {1, 3} and
                        // flagCount as 2.
                        tmpNo[flagCount] = ii;
                        flagCount++;
                    }
                }

                // When no slot qualifies, the source is not read at all and 0 is returned.
                if (flagCount > 0)
                {
                  foreach (ABBRv71.CAbbr abbr in sourceList)
                  {
                    COMMONv71.CEnumDefine.EEditFlag sourceFlag = abbr.EditFlag;
                    // Only source entries flagged Registered, Appended or Modified are candidates.
                    // Entries with any other flag, such as Deleted, are passed over and use up no
                    // slot.
                    if (sourceFlag == COMMONv71.CEnumDefine.EEditFlag.Registered || sourceFlag == COMMONv71.CEnumDefine.EEditFlag.Appended
                        || sourceFlag == COMMONv71.CEnumDefine.EEditFlag.Modified)
                    {
                        // A source entry must also pass the send-mode filter. With tmpNo = {1, 3}
                        // and send-enabled sources A (Registered), B (Deleted), C (Modified), D
                        // (Appended), A goes into slot 1, C into slot 3, D is not written, and 2
                        // is returned.
                        if (moveCounter < flagCount && IsEnableSendMode(abbr))
                        {
                            // The n-th qualifying source entry overwrites the n-th flagged slot in
                            // place. Entries beyond the number of flagged slots are not written.
                            ABBRv61.CAbbr dest = destList[tmpNo[moveCounter]];
                            // dest is the existing object in the list, so ConvertItem updates it
                            // in place. The return value is not needed, and the slot's EditFlag is
                            // replaced with the one mapped from the source.
                            ConvertItem(abbr, ref dest);
                            moveCounter++;
                        }
                    }
                  }
                }
            }
            // The result is the number of slots overwritten, from 0 up to flagCount. It can be
            // less when too few source entries qualify.
            return moveCounter;
        }
  
        /// <summary>
        /// SendModeを取得し、コンバート先で扱えるModeかどうかを判断する
        /// </summary>
        /// <param name="source">ver7.19データオブジェクト</param>
        /// <returns></returns>
        private static bool IsEnableSendMode( ABBRv71.CAbbr source )
        {
            // SendModeを取得する
            COMMONv71.CEnumDefine.SendModeType type = source.WhatIsMySendMode();

            // Ifax、不明、Unsetの設定は取込禁止処理
            if (type == COMMONv71.CEnumDefine.SendModeType.Ifax
                || type == COMMONv71.CEnumDefine.SendModeType.NotRegistered
                || type == COMMONv71.CEnumDefine.SendModeType.None)
            {
                // Entries rejected here are skipped by both CreateCollection and MoveCollection.
                return false;
            }

            // Every other SendModeType value is accepted.
            return true;
        }

        /// <summary>
        /// アドレス帳略称データ（個人情報）のコンバート処理
        /// バージョン7.19→バージョン6.11のデータ変換を行う
        /// BulkAPIで使用
        /// </summary>
        /// <param name="source"> コンバート元アドレス帳略称データ（個人情報）</param>
        /// <param name="dest"> コンバート先アドレス帳略称データ（個人情報）</param>
        /// <returns> コンバート先アドレス帳略称データ（個人情報）</returns>
        public static ABBRv61.CAbbr ConvertItem( ABBRv71.CAbbr source , ref ABBRv61.CAbbr dest )
        {
            // コンバート先が未作成の場合は新規でインスタンスを作成し、作成したインスタンスをコンバート先とする
            if (dest == null)
            {
                // The new instance is assigned through ref, so the caller's variable refers to the
                // same object that is returned.
                dest = new ABBRv61.CAbbr();
            }

            // アドレス帳略称（個人情報）を作成する
            ABBRv61.CAbbr dest_Abbr = dest;

            // バージョン7.19アドレス帳略称（個人情報）をバージョン6.11のアドレス帳略称（個人情報）に変換する
            dest_Abbr.AbbrNo             = source.AbbrNo;
            // From here on, values are assigned into nested objects already held by dest, such as
            // SendConfiguration, NotificationMode, AddressInfo and FaxConfiguration. Only
            // ReferLicence is replaced, so each of the others must be non-null on dest or the
            // assignment throws.
            dest_Abbr.Name               = source.Name;
            dest_Abbr.SearchKey          = source.SearchKey;
            dest_Abbr.IsWellUse          = source.IsWellUse;
            dest_Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 機器認証(Parameter.CReferLicence)
            dest_Abbr.ReferLicence       = new ABBRv61.Parameter.CReferLicence();
            // ReferLicence is always replaced by a new object with UseReferLicence fixed to
            // "Level" and ReferGroupNo fixed to "0". Only ReferPossibleLevel is taken from the
            // source.
            dest_Abbr.ReferLicence.UseReferLicence = "Level";
            dest_Abbr.ReferLicence.ReferPossibleLevel  = source.ReferLicence.ReferPossibleLevel;
            dest_Abbr.ReferLicence.ReferGroupNo        = "0";

            // 送信データ(Parameter.CSendConfiguration)
            ABBRv61.Parameter.CSendConfiguration dest_SendConfig = dest_Abbr.SendConfiguration;
            // SendConfiguration itself is kept. Only its fields and its nested parts are
            // overwritten one by one.
            dest_SendConfig.SendGroup = source.SendConfiguration.SendGroup;

            // 通知モード(Parameter.CNotificationMode)
            ABBRv61.Parameter.CNotificationMode dest_NotificationMode = dest_SendConfig.NotificationMode;
            // The notification flag and its e-mail recipients are copied together, whatever the
            // flag's value.
            dest_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            ABBRv61.Parameter.CEmailInfo dest_EmailInfo = dest_SendConfig.EmailInfo;
            // The subject and contents numbers are copied as they are, with no check against the
            // destination's range.
            dest_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信先アドレス(Parameter.CAddressInfo)
            dest_SendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            ABBRv61.Parameter.CAddressInfo dest_AddressInfo = dest_SendConfig.AddressInfo;
            // SendMode is copied, and the settings for every send mode that follows are copied
            // too, not only those of the selected mode.
            dest_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // E-Mail設定(Parameter.CEmailMode)
            dest_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // FTPサーバ設定(Parameter.CFtpServerMode)
            ABBRv61.Parameter.CFtpServerMode dest_FtpServerMode = dest_AddressInfo.FtpServerMode;
            // FTP credentials, folder, address, port and the proxy, anonymous and passive flags
            // are all taken from the source.
            dest_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB設定(Parameter.CSmbMode)
            ABBRv61.Parameter.CSmbMode dest_SmbMode = dest_AddressInfo.SmbMode;
            // SMB host, user, password and folder are copied as they are.
            dest_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // BOX設定(Parameter.CBoxMode)
            ABBRv61.Parameter.CBoxMode dest_BoxMode = dest_AddressInfo.BoxMode;
            // The box name and box ID come straight from the source.
            dest_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax設定(Parameter.CFaxMode)
            dest_AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // I-Fax設定(Parameter.CIfaxMode)
            dest_AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SipFax設定(Parameter.CFaxMode)
            dest_AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IpAddressFax設定(Parameter.CIPAddressFaxMode)
            ABBRv61.Parameter.CIPAddressFaxMode dest_IPAddressFaxMode = dest_AddressInfo.IPAddressFaxMode;
            // The host and port for IP address fax are copied together.
            dest_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // WebDav設定(Parameter.CWebDavMode)
            ABBRv61.Parameter.CWebDavMode dest_WebDavMode = dest_AddressInfo.WebDavMode;
            // All seven WebDav fields are copied, including the SSL and proxy flags.
            dest_WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest_WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest_WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest_WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest_WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest_WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest_WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // AbbrNo
            dest_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // GroupAbbrNo
            dest_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // Smime設定(Parameter.CSmimeInfo)
            ABBRv61.Parameter.CSMimeSetting dest_SmimeSetting = dest_AddressInfo.SmimeSetting;
            // The S/MIME certificate size and data are copied separately from SmimeData. No check
            // is made that CertSize matches CertData.
            dest_SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest_SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest_SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest_SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is copied as a separate value on AddressInfo, next to the SmimeSetting
            // fields above.
            dest_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAXの設定(Parameter.CFaxConfiguration)
            ABBRv61.Parameter.CFaxConfiguration dest_FaxConfiguration = dest_Abbr.FaxConfiguration;

            // FAXケーパビリティ(Parameter.CNetworkFaxMode)
            dest_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX通常送信(Parameter.CFaxCommonMode)
            ABBRv61.Parameter.CFaxCommonMode dest_FaxCommonMode = dest_FaxConfiguration.FaxCommonMode;
            // This local alias only shortens the source paths below. It is read, never written.
            CONVv71.CFaxCommonMode source_FaxCommonMode = source.FaxConfiguration.FaxCommonMode;
            // Fax capability, line selection, overseas, ECM, V.34, in/outside, original count and
            // check flags are copied one to one.
            dest_FaxCommonMode.FaxCapability = source_FaxCommonMode.FaxCapability;
            dest_FaxCommonMode.CommLine.IsAutoInfo = source_FaxCommonMode.CommLine.IsAutoInfo;
            dest_FaxCommonMode.CommLine.Line = source_FaxCommonMode.CommLine.Line;
            dest_FaxCommonMode.IsOverseas = source_FaxCommonMode.IsOverseas;
            dest_FaxCommonMode.IsEcmOFF = source_FaxCommonMode.IsEcmOFF;
            dest_FaxCommonMode.IsV34ModemOFF = source_FaxCommonMode.IsV34ModemOFF;
            dest_FaxCommonMode.InOutSide.Enable = source_FaxCommonMode.InOutSide.Enable;
            dest_FaxCommonMode.InOutSide.Side = source_FaxCommonMode.InOutSide.Side;
            dest_FaxCommonMode.NumberOfOriginal = source_FaxCommonMode.NumberOfOriginal;
            dest_FaxCommonMode.IsCheck = source_FaxCommonMode.IsCheck;

            // FAX送信設定(Parameter.CFaxSendMode)
            ABBRv61.Parameter.CFaxSendMode dest_FaxSendMode = dest_FaxConfiguration.FaxSendMode;
            // The fax send options and the timer hour and minute are copied as they are. No range
            // is checked on the time.
            CONVv71.CFaxSendMode source_FaxSendMode = source.FaxConfiguration.FaxSendMode;
            dest_FaxSendMode.IsQuickSend = source_FaxSendMode.IsQuickSend;
            dest_FaxSendMode.IsPasswordSend = source_FaxSendMode.IsPasswordSend;
            dest_FaxSendMode.IsPollingSend = source_FaxSendMode.IsPollingSend;
            dest_FaxSendMode.IsFCode = source_FaxSendMode.IsFCode;
            dest_FaxSendMode.IdSend = source_FaxSendMode.IdSend;
            dest_FaxSendMode.Timer.IsEnable = source_FaxSendMode.Timer.IsEnable;
            dest_FaxSendMode.Timer.TimeAccessValue.Hour = source_FaxSendMode.Timer.TimeAccessValue.Hour;
            dest_FaxSendMode.Timer.TimeAccessValue.Minute = source_FaxSendMode.Timer.TimeAccessValue.Minute;
            dest_FaxSendMode.TxSUB = source_FaxSendMode.TxSUB;
            dest_FaxSendMode.TxPWD = source_FaxSendMode.TxPWD;

            // IFAX送信設定(Parameter.CIfaxMode)
            ABBRv61.Parameter.CCapability dest_IfaxCapability = dest_FaxConfiguration.IfaxMode.Capability;
            // This alias is used for the I-Fax capability block, whose resolution flags differ in
            // type between the two versions.
            CONVv71.CCapability source_IfaxCapability = source.FaxConfiguration.IfaxMode.Capability;
            dest_IfaxCapability.IfaxCapability = source_IfaxCapability.IfaxCapability;
            ABBRv61.Parameter.CResolutionCapability dest_ResolutionCapability = dest_IfaxCapability.ResolutionCapability;
            // The source resolution values are strings, while the destination's are bool.
            // ChengeBoolean maps "" to false, parses "True" or "False" case-insensitively, and
            // throws a FormatException on any other text.
            dest_ResolutionCapability.IsResol200_100 =
                ChengeBoolean(source_IfaxCapability.ResolutionCapability.Resol200_100);
            dest_ResolutionCapability.IsResol200_200 =
                ChengeBoolean(source_IfaxCapability.ResolutionCapability.Resol200_200);
            dest_ResolutionCapability.IsResol300_300 =
                ChengeBoolean(source_IfaxCapability.ResolutionCapability.Resol300_300);
            dest_ResolutionCapability.IsResol400_400 =
                ChengeBoolean(source_IfaxCapability.ResolutionCapability.Resol400_400);
            dest_ResolutionCapability.IsResol600_600 =
                ChengeBoolean(source_IfaxCapability.ResolutionCapability.Resol600_600);
            ABBRv61.Parameter.CPaperCapability dest_PaperCapability = dest_IfaxCapability.PaperCapability;
            // The paper width flags are already bool on both sides and are copied directly.
            dest_PaperCapability.IsFaxOriginalWidth1
                = source_IfaxCapability.PaperCapability.IsFaxOriginalWidth1;
            dest_PaperCapability.IsFaxOriginalWidth2
                = source_IfaxCapability.PaperCapability.IsFaxOriginalWidth2;
            dest_PaperCapability.IsFaxOriginalWidth3
                = source_IfaxCapability.PaperCapability.IsFaxOriginalWidth3;
            ABBRv61.Parameter.CCompression dest_Compression = dest_IfaxCapability.Compression;
            // The MH, MR, MMR and JBIG compression flags are copied as they are.
            dest_Compression.IsMh = source_IfaxCapability.Compression.IsMh;
            dest_Compression.IsMr = source_IfaxCapability.Compression.IsMr;
            dest_Compression.IsMmr = source_IfaxCapability.Compression.IsMmr;
            dest_Compression.IsJbig = source_IfaxCapability.Compression.IsJbig;

            // 操作用フラグ(Common.CDefine.EEditFlag)
            dest_Abbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // This returns the same object as dest, either the caller's object or the one created
            // above.
            return dest;
        }


        /// <summary>
        /// Stringをboolに変換する。
        /// Stringが空文字の場合はfalseを返す。
        /// またboolに変換できない文字列の場合は例外。
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>文字列から変換したBool値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is treated specially here. A null value goes on to
            // Convert.ToBoolean, which returns false for null.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any case, with surrounding
                // whitespace. Any other text raises a FormatException, which this method lets
                // through.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
		/// アドレス帳略称データ（個人情報）のコレクションをコンバートする処理。
		/// バージョン7.19→バージョン6.11のデータ変換を行う
		/// </summary>
		/// <param name="sourceList"> コンバート元コレクション</param>
		/// <returns> コンバート先コレクション</returns>
		public static ABBRv61.CAbbrCollection Convert( ABBRv71.CAbbrCollection sourceList)
		{
			// 返却用インスタンス
            ABBRv61.CAbbrCollection destList = new ABBRv61.CAbbrCollection();

            // This path does not filter on send mode, unlike CreateCollection. Every source entry
            // gives one result in the same order, and a null list throws when enumerated.
            foreach (ABBRv71.CAbbr abbr in sourceList)
            {
                // Each entry goes through the reflection-based single-item Convert, not through
                // ConvertItem.
                destList.Add(Convert(abbr));
            }

            return destList;
		}

        /// <summary>
		/// アドレス帳略称データ（個人情報）のコンバート処理。
		/// バージョン7.19→バージョン6.11のデータ変換を行う
		/// UnityAPIで使用
		/// </summary>
		/// <param name="source"> コンバート元アドレス帳略称データ（個人情報）</param>
		/// <returns> コンバート先アドレス帳略称データ（個人情報）</returns>
		public static ABBRv61.CAbbr Convert( ABBRv71.CAbbr source )
		{
			// 返却用インスタンス             
			ABBRv61.CAbbr dest = new ABBRv61.CAbbr();

            // インスタンスを作成し、デフォルト値を取得
            dest.SetDefault(true); // ソースにないプロパティはデフォルト値を入れる

            // リフレクションで移送
            object destObject = dest;
            // SetDefault runs first, so any destination property that this transfer does not set
            // keeps its default value. The transfer is asked to work from the source's fields onto
            // the destination's properties.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned after the transfer, so the value from GetEditFlag replaces
            // anything the transfer wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // A new object is returned for each call, and the source is only read.
            return dest;
		}
	}
}
