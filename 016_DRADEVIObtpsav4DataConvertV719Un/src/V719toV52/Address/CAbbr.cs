// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Address
{
    /// <summary>
    /// 短縮先情報クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// リストのコピーを生成する。
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <returns>コピー先リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new V52 list holding converted copies of only those source entries that
            // IsEnableSendMode accepts, so the result can be shorter than sourceList. Source order
            // is kept, and entries are appended rather than placed by AbbrNo.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection destList = 
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection();

            // An empty sourceList yields an empty, non-null collection.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
			{
                // _destItem is reset to null on each pass, so ConvertItem allocates a fresh V52
                // entry through its ref parameter every time and no entry is shared between
                // iterations.
                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _destItem = null;

                // [SendModeType=4(ApplicationSetting)] or [SendModeType=11-12(BinaryFax)]の場合は、スキップする。
                if (IsEnableSendMode(item))
                {
                    // ConvertItem both fills _destItem and returns it, so the same new object is
                    // what gets added to destList.
                    destList.Add(ConvertItem(item, ref _destItem));
                }
			}
                        
            return destList;
        }

        /// <summary>
        /// 構成管理設定に必要な更新をリストにコピーする。
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <param name="destList">コピー先リスト</param>
        /// <param name="intStartIndex">実装先開始インデックス</param>
        /// <returns>実装件数</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            int[] intArray = null;   // 実装対象リスト：インデックス用配列
            int intCheckCount = 0;   // 実装対象リスト：件数管理用変数
            int intImploeCount = 0;  // 接続装置用短縮先情報 実装数

            // 未登録エリアが無い場合は処理終了（「短縮値IDでの物理データ数+1」）
            if (intStartIndex <= destList.Count - 1)
            {
                // 実装対象リスト作成：未実装、更新の件数確保
                for (int intCount = intStartIndex; intCount <= destList.Count - 1; intCount++)
                {
                    // Only slots from intStartIndex to the end are inspected. Earlier slots are
                    // left untouched whatever their flag, and an intStartIndex at or past Count
                    // skips straight to returning 0.
                    DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag _flag = destList[intCount].EditFlag;
                    // Slots flagged Appended or Modified are the writable targets, and a slot with
                    // any other flag, such as Registered, keeps its contents. Example: Count 5,
                    // intStartIndex 2, flags Appended, Registered, Modified at 2, 3, 4 give
                    // intArray [2, 4] and intCheckCount 2.
                    if (_flag == DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        _flag == DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // Array.Resize creates a new array when intArray is null, so the first
                        // target gives length 1. Each later target grows it by one, keeping
                        // intArray.Length equal to intCheckCount.
                        Array.Resize(ref intArray, intCheckCount + 1);
                        // Indexes are stored in ascending order, so source entries fill the target
                        // slots from the lowest destList index upward.
                        intArray[intCheckCount] = intCount;
                        intCheckCount = intCheckCount + 1;
                    }
                }

                // 実装対象リスト：未実装、更新がある場合
                if (intCheckCount > 0)
                {
                    // 構成管理設定値リストを反映する
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
                    {
                        // Stops once every target slot has been filled. Without this check,
                        // intArray[intImploeCount] would index past the end of the array.
                        if (intImploeCount >= intCheckCount) break;
                        // This is the V719 flag enum, a separate type from the V52 one checked
                        // above, so each version's flags are compared only against their own
                        // values.
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag _flag = item.EditFlag;

                        // Source entries with other flags are passed over without using a slot.
                        // Continuing the example, source entries Registered, then one with another
                        // flag, then Appended fill slot 2 and slot 4, and the method returns 2.
                        if (_flag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            _flag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            _flag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // [SendModeType=4(ApplicationSetting)] or [SendModeType=11-12(BinaryFax)]の場合は、スキップする。
                            if (IsEnableSendMode(item))
                            {
                                // Qualifying source entries beyond intCheckCount slots are not
                                // written.
                                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _destItem = destList[intArray[intImploeCount]];
                                // Because _destItem is non-null, ConvertItem overwrites the
                                // existing list entry in place instead of creating one. The slot
                                // keeps its position in destList, and its EditFlag is replaced by
                                // the mapped source flag.
                                ConvertItem(item, ref _destItem);

                                // The counter advances only after a write, so skipped source
                                // entries never consume a target index.
                                intImploeCount = intImploeCount + 1;                             
                            }
                        }
                    }
                }
            } // if (intStartIndex <= destList.Count - 1)

            // Returns the number of slots actually overwritten. It is 0 when intStartIndex is past
            // the last index or no slot is Appended or Modified, never more than intCheckCount,
            // and fewer when the source runs out first.
            return intImploeCount;
        }

        /// <summary>
        /// バイナリFAXかのチェック
        /// </summary>
        /// <param name="source">v79短縮先情報</param>
        /// <returns>FALSE：アプリケーション設定またはバイナリFAX TRUE：それ以外</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // The send mode reported by the V719 entry alone decides whether CreateCollection and
            // MoveCollection keep that entry.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();

            if (type == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// 短縮先情報実装処理
        /// </summary>
        /// <param name="source">v79短縮先情報</param>
        /// <param name="dest">V52短縮先情報</param>
        /// <returns>短縮先情報（v52）</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr dest)
        {
            // A null dest gets a new V52 entry, which the ref parameter hands back to the caller.
            // A non-null dest is overwritten field by field in place, which MoveCollection relies
            // on to refill existing slots.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr();
            }

            // _dest refers to the same object as dest, so every assignment below lands in the
            // caller's entry.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _dest = dest;

            _dest.AbbrNo = source.AbbrNo;
            _dest.Name = source.Name;
            _dest.SearchKey = source.SearchKey;
            _dest.IsWellUse = source.IsWellUse;
            _dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced by a new object rather than updated, so earlier values on a
            // reused dest are discarded. Only ReferPossibleLevel comes from the source, while
            // UseReferLicence and ReferGroupNo are set to fixed literals.
            _dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CReferLicence();
            _dest.ReferLicence.UseReferLicence = "Level";
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; // EM業務では0未満が入ることもありえる。
            _dest.ReferLicence.ReferGroupNo = "0";

            // The nested V52 parameter objects (SendConfiguration and those beneath it) are read
            // from dest and written into, not created. Both dest and source must already carry
            // them, or the access throws NullReferenceException.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CSendConfiguration _destSendConfig = _dest.SendConfiguration;
            _destSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CNotificationMode _destNotification = _destSendConfig.NotificationMode;
            _destNotification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _destNotification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CEmailInfo _destEmailInfo = _destSendConfig.EmailInfo;
            _destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            _destSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAddressInfo _destAddressInfo = _destSendConfig.AddressInfo;
            // Every address sub-mode below is copied whatever SendMode holds, so values belonging
            // to modes the entry does not use carry over as well.
            _destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CFtpServerMode _destFtp = _destAddressInfo.FtpServerMode;
            _destFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _destFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _destFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _destFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _destFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _destFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _destFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _destFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CSmbMode _destSmb = _destAddressInfo.SmbMode;
            _destSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _destSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _destSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _destSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CBoxMode _destBoxMode = _destAddressInfo.BoxMode;
            _destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            _destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            _destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            _destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CIPAddressFaxMode _destIPAddress = _destAddressInfo.IPAddressFaxMode;
            _destIPAddress.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _destIPAddress.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CWebDavMode _destWebDav = _destAddressInfo.WebDavMode;
            _destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // These AbbrNo and GroupAbbrNo values live inside AddressInfo and are copied
            // separately from the entry-level AbbrNo set at the top.
            _destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            _destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            _destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            #region FaxConfiguration情報を実装する。
            // FaxConfiguration is filled the same way: the nested objects already on dest are
            // reused, and each value is taken from the matching source path.
            _dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CFaxCommonMode _destFaxCommon = _dest.FaxConfiguration.FaxCommonMode;
            _destFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CCommLine _destCommLine = _destFaxCommon.CommLine;
            _destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            _destFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _destFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _destFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CInOutSide _destInOut = _destFaxCommon.InOutSide;
            _destInOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _destInOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            _destFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _destFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CFaxSendMode _destFaxSend = _dest.FaxConfiguration.FaxSendMode;
            _destFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _destFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _destFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _destFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            _destFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CTimer _destTimer = _destFaxSend.Timer;
            _destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CTimeAccessValue _destTime = _destTimer.TimeAccessValue;
            _destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            _destFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _destFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CCapability _destIfaxCapa = _dest.FaxConfiguration.IfaxMode.Capability;
            _destIfaxCapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CResolutionCapability _destRes = _destIfaxCapa.ResolutionCapability;
            // The V719 resolution capabilities are strings while V52 uses booleans, so each one
            // passes through ChengeBoolean, where an empty string becomes false.
            _destRes.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _destRes.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _destRes.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _destRes.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _destRes.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CPaperCapability _destPaper = _destIfaxCapa.PaperCapability;
            _destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CCompression _destCompre = _destIfaxCapa.Compression;
            _destCompre.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _destCompre.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _destCompre.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _destCompre.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;   
            #endregion

            // EditFlag is translated between the two versions' enum types by CCommon.GetEditFlag
            // rather than assigned directly, because the types differ.
            _dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object left in dest, so callers may use either the return value or
            // the ref variable.
            return dest;
        }


        /// <summary>
        /// 文字列で取得したBooleanをBooleanに変換する。
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string is answered with false before conversion because Convert.ToBoolean
            // would throw FormatException on it.
            if (strParam == "")
            {
                return false;
            }

            // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
            // white space, and returns false for null. Any other text throws FormatException,
            // which propagates out of ConvertItem.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// データコレクションをコピーする。
        /// </summary>
        /// <param name="sourceList">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry with no send-mode filter,
            // so the result has the same count and order as sourceList.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection destList =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// データをコピーする。
        /// </summary>
        /// <param name="source">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // SetDefault(true) runs before the reflection transfer, so any member the transfer
            // does not set keeps the value SetDefault gave it.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr dest =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr();

            // 短縮先初期化
            dest.SetDefault(true);

            // temp is typed object because a ref argument must be a variable of exactly the
            // parameter's type. dest, not temp, is returned, so only changes made to the object
            // itself reach the caller.
            object temp = dest;

            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.FieldToProp);

            // This is set after the transfer so that the version-mapped flag is the final value,
            // whatever the transfer left in EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
