// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using System.Linq;
using AppConstant = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine;
using AppData = DRADEVIO.bt.psa.v4.DataObjectV64.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address
{
    /// <summary>
    /// CAbbr相当品
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Createメソッド相当品
        /// </summary>
        /// <param name="sourceList">作成元のデータが格納されているリソース</param>
        /// <returns>CAbbrCollectionの作成</returns>
        public static AppData.Address.CAbbrCollection CreateCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new collection holding only the source entries that pass IsEnableSendMode.
            // Rejected entries are dropped, so the result can be shorter than sourceList and its
            // positions need not match the source's.
            AppData.Address.CAbbrCollection destList = new AppData.Address.CAbbrCollection();

            foreach (DataObjectV719.Device.Address.CAbbr cAbbr in sourceList)
            {
                // Reset to null on every pass, so ConvertItem allocates a new destination object
                // for each entry instead of reusing the one from the previous iteration.
                AppData.Address.CAbbr CAbbr = null; 
                if (IsEnableSendMode(cAbbr))
                {
                    // ConvertItem returns the same object it stored through ref, so the added item
                    // is the new object, carrying the source's EditFlag mapped to the V6.4 value.
                    destList.Add(ConvertItem(cAbbr, ref CAbbr));
                }
            }
            return destList;
        }

        /// <summary>
        /// MoveCollectionメソッド相当品
        /// </summary>
        /// <param name="sourceList">作成元のデータが格納されているリソース</param>
        /// <param name="intStartIndex">書くパースの先頭のindex</param>
        /// <returns>作成成功数</returns>
        public static int MoveCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList, ref AppData.Address.CAbbrCollection destList, int intStartIndex)
        {
            // indexList holds destination positions from intStartIndex onward whose EditFlag is
            // Appended or Modified, in ascending order. i counts those positions, and n counts
            // source entries written so far, which is also the return value.
            int[] indexList = null;
            int i = 0;
            int n = 0; 

            // 変換先から、未処理の差分があるアイテムを抜き出す
            if (intStartIndex <= destList.Count - 1)
            {
                // Scanning runs to the last destination item. If intStartIndex is past the end,
                // this block is skipped, i stays 0 and the method returns 0 without touching
                // destList.
                for (int j = intStartIndex; j <= (destList.Count - 1); j++)
                {
                    switch (destList[j].EditFlag)
                    {
                        case AppConstant.EEditFlag.Appended:
                        case AppConstant.EEditFlag.Modified:
                            // Grows the array by one for each hit: the old contents are copied
                            // into a new array one element longer, then the position is stored at
                            // i and i advances. For example, hits at positions 3 and 5 give
                            // indexList [3], then [3, 5], with i equal to 2.
                            int[] tmp = indexList;
                            indexList = new int[i + 1];
                            if (tmp != null)
                                Array.Copy(tmp, indexList, Math.Min(i + 1, tmp.Length));
                            indexList[i++] = j;
                            break;
                    }
                }
            }

            if (i > 0)
            {
                // Source entries with DELETE, ADD or UPDATE and a send mode the older format can
                // hold are paired in order with the collected positions. Such entries beyond i are
                // not written.
                foreach (DataObjectV719.Device.Address.CAbbr cAbbr in sourceList)
                {
                    // Stops once every collected destination position has been filled, so any
                    // further qualifying source entries are left out.
                    if (n >= i) break;
                    switch (cAbbr.EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // An entry rejected by IsEnableSendMode does not use up a destination
                            // position, so the next accepted entry takes that slot.
                            if (IsEnableSendMode(cAbbr))
                            {
                                // Fetches the existing destination object. Because it is non-null,
                                // ConvertItem overwrites its fields in place rather than
                                // allocating, so the result lands directly in destList.
                                AppData.Address.CAbbr CAbbr = destList[indexList[n]];
                                ConvertItem(cAbbr, ref CAbbr);
                                n++;
                            }
                            break;
                        default:
                            break;
                    }
                }
            }
            // Returns how many destination items were overwritten, never more than i. Example:
            // destination flags Registered, Modified, Appended, Registered with intStartIndex 0
            // give indexList [1, 2]. Source entries Modified, Registered, Appended with SipFax,
            // then Deleted write the first entry into position 1, skip the next two, write the
            // Deleted entry into position 2, and return 2.
            return n;
        }

        /// <summary>
        /// 取得したデータの利用状況をチェックし、利用可能なデータのみを取り込む
        /// </summary>
        /// <param name="source">アドレス帳の情報</param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV719.Device.Address.CAbbr source)
        {
            // The mode comes from WhatIsMySendMode on the V7.19 entry. NotRegistered and SipFax
            // are rejected; every other mode is accepted.
            DataObjectV719.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            if (type == DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == DataObjectV719.Device.Common.CEnumDefine.SendModeType.SipFax)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// ConvertItemメソッド相当品
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static AppData.Address.CAbbr ConvertItem(DataObjectV719.Device.Address.CAbbr source, ref AppData.Address.CAbbr dest)
        {
            // When the caller passes null, a new object is created and handed back through ref.
            // Otherwise the caller's object is updated in place and also returned.
            if (dest == null)
            {
                dest = new AppData.Address.CAbbr();
            }
             
            // 共通情報をセットする
            AppData.Address.CAbbr abbr = dest;
            // Only the members assigned below are written. Any other member already on dest keeps
            // its previous value, which matters when dest is an existing collection item.
            abbr.AbbrNo = source.AbbrNo;
            abbr.Name = source.Name;
            abbr.SearchKey = source.SearchKey; 
            abbr.IsWellUse = source.IsWellUse;
            abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照設定情報をセット
            abbr.ReferLicence = new AppData.Address.Parameter.CReferLicence();
            // ReferLicence is replaced with a new object rather than updated. UseReferLicence is
            // always the fixed "Level" and ReferGroupNo the fixed "0", whatever the source held;
            // only ReferPossibleLevel comes from the source.
            abbr.ReferLicence.UseReferLicence = "Level";
            abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            abbr.ReferLicence.ReferGroupNo = "0";

            // 送信設定情報をセットする
            AppData.Address.Parameter.CSendConfiguration sendConfig = abbr.SendConfiguration;
            // From here on, the nested objects (SendConfiguration, NotificationMode, AddressInfo,
            // FaxConfiguration and their children) are read from dest and written into, not
            // created, so dest must already hold them. Each is filled member by member from the
            // matching source path.
            sendConfig.SendGroup = source.SendConfiguration.SendGroup;

            // 通知の設定をセットする
            AppData.Address.Parameter.CNotificationMode notify = sendConfig.NotificationMode;
            notify.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notify.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //メール件名・本文設定情報をセットする
            AppData.Address.Parameter.CEmailInfo eMailInfo = sendConfig.EmailInfo;
            eMailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            eMailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信種別を設定する
            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信先設定情報をセットする
            AppData.Address.Parameter.CAddressInfo addressInfo = sendConfig.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTPサーバー宛先情報をセットする
            AppData.Address.Parameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMBサーバー宛先情報をセットする
            AppData.Address.Parameter.CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // Box宛先情報をセットする
            AppData.Address.Parameter.CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // ファクス宛先情報をセットする
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // インターネットファクス宛先情報をセットする
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //IPファクス宛先情報をセットする
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IPアドレスファクス宛先情報をセットする
            AppData.Address.Parameter.CIPAddressFaxMode iPFaxMode = addressInfo.IPAddressFaxMode;
            iPFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            iPFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

             // WebDAVサーバー宛先情報をセットする
            AppData.Address.Parameter.CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 短縮番号・グループ番号情報をセットする
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // S/MIME(ストラクチャー) 設定情報をセットする
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            
            // S/MIME(たたみ込み) 情報をセットする
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration情報をセットする
            AppData.Address.Parameter.CFaxConfiguration faxConfig = abbr.FaxConfiguration;
            faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode情報をセットする
            AppData.Address.Parameter.CFaxCommonMode faxCommon = faxConfig.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            
            // 回線情報
            AppData.Address.Parameter.CCommLine commonLine = faxCommon.CommLine;
            commonLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commonLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // ファクス共通情報
            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // 原稿送りモード情報
            AppData.Address.Parameter.CInOutSide inOutSide = faxCommon.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            
            // FaxSendMode情報をセットする
            AppData.Address.Parameter.CFaxSendMode faxSend = faxConfig.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            
            // Timer情報
            AppData.Address.Parameter.CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            AppData.Address.Parameter.CTimeAccessValue timeValue = timer.TimeAccessValue;
            timeValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IfaxMode情報をセットする
            AppData.Address.Parameter.CCapability capa = faxConfig.IfaxMode.Capability;
            capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            AppData.Address.Parameter.CResolutionCapability ifaxResol = capa.ResolutionCapability;
            // The source keeps these resolution flags as strings, so each one goes through
            // ChengeBoolean, which turns an empty string into false.
            ifaxResol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ifaxResol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ifaxResol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ifaxResol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ifaxResol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            AppData.Address.Parameter.CPaperCapability ifaxPaper = capa.PaperCapability;
            ifaxPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            ifaxPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            ifaxPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            AppData.Address.Parameter.CCompression ifaxComp = capa.Compression;
            ifaxComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            ifaxComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            ifaxComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            ifaxComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 差分情報を格納する
            abbr.EditFlag = UnityToUnity.V719toV64.Common.CCommon.GetEditFlag(source.EditFlag);
            
            // The returned reference is the same object that dest refers to, including the
            // EditFlag mapped through CCommon.GetEditFlag just above.
            return dest;
        }

        /// <summary>
        /// 文字列をbool型に変換する
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>判定結果</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty string is mapped to false explicitly, because Convert.ToBoolean would
            // throw FormatException on it.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case and returns false
                // for null. Any other text throws FormatException, which propagates out of
                // ConvertItem.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="sourceList">作成元のデータが格納されているリソース</param>
        /// <returns>CAbbrCollectionの作成</returns>
        public static AppData.Address.CAbbrCollection Convert(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry with no send-mode check,
            // so the result has the same count and order as sourceList.
            AppData.Address.CAbbrCollection destList = new AppData.Address.CAbbrCollection();

            foreach (DataObjectV719.Device.Address.CAbbr cAbbr in sourceList)
            {
                // Resolves to the single-item Convert overload below, which copies by reflection
                // rather than through ConvertItem.
                destList.Add(Convert(cAbbr));
            }

            return destList;
        }

        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="source">項目がセットされているリソース</param>
        /// <returns>CAbbrの作成</returns>
        public static AppData.Address.CAbbr Convert(DataObjectV719.Device.Address.CAbbr source)
        {
            AppData.Address.CAbbr dest = new AppData.Address.CAbbr();
            // SetDefault(true) runs before the reflection copy, so any member the copy does not
            // write keeps whatever SetDefault put there.
            dest.SetDefault(true);

            //プロパティリフレクションによるデータ作成
            object destObject = dest;
            // Transfer takes its target as a ref object, so dest is passed through an object
            // variable that refers to the same instance, with the FieldToProp mode.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // 差分情報を格納する
            dest.EditFlag = UnityToUnity.V719toV64.Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is assigned after the reflection copy, so the mapped V6.4 value is the one
            // the caller receives.
            return dest;
        }
    }
}
