/*
 * Converts version 41 address-book short-dial entries (CAbbr) into version 79 entries. It offers
 * three paths. CreateCollection builds a new list and drops entries whose send mode
 * IsEnableSendMode rejects. MoveCollection writes qualifying source entries into existing
 * destination slots flagged Modified or Appended, pairing them in order. The Convert overloads
 * copy every entry by reflection onto a defaulted object. CreateCollection and MoveCollection both
 * use ConvertItem, which copies field by field into the nested send, address and fax settings.
 * Every path sets the edit flag through Common.CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common;
using V4 = DRADEVIO.bt.psa.v4;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.Address
{
    /// <summary>
    /// 宛先短縮クラス
    /// </summary>
    public class CAbbr
    {
        #region static メソッド

        #region CreateCollection
        /// <summary>
        /// CollectionBase型への変換を行う
        /// </summary>
        /// <param name="sourceList">変換元List</param>
        /// <returns>変換後のCollectionBase</returns>
        public static V4.DataObjectV79.Device.Address.CAbbrCollection CreateCollection(V4.DataObjectV41.Device.Address.CAbbrCollection sourceList)
        {
            // The result starts empty, so an empty source gives an empty collection. A null
            // sourceList throws in the foreach below.
            V4.DataObjectV79.Device.Address.CAbbrCollection _CAbbrCollection = new V4.DataObjectV79.Device.Address.CAbbrCollection();

            foreach (V4.DataObjectV41.Device.Address.CAbbr _CAbbr in sourceList)
            {
                // Reset to null on every pass, so ConvertItem allocates a new V79 object for each
                // entry instead of overwriting the one added in the previous pass.
                V4.DataObjectV79.Device.Address.CAbbr _SetCAbbr = null;

                //送信メソッドがその他はアドレス帳構成しない
                if (!IsEnableSendMode(_CAbbr))
                {
                    // Skipped entries leave no gap, so the output can be shorter than the source;
                    // the remaining entries keep their source order.
                    continue;
                }

                //CAbbrの変換を行う
                _CAbbrCollection.Add(ConvertItem(_CAbbr, ref _SetCAbbr));

            }
            // Each entry in the returned collection is a new object owned by this collection.
            return _CAbbrCollection;
        }

        #endregion

        #region MoveCollection
        /// <summary>
        /// CollectionBase型への変換を行う
        /// </summary>
        /// <param name="sourceList">変換元List</param>
        /// <param name="destList">作成するリスト</param>
        /// <param name="intStartIndex">追加を開始する位置</param>
        /// <returns>変換したCAbbrの数</returns>
        public static int MoveCollection(V4.DataObjectV41.Device.Address.CAbbrCollection sourceList,
                    ref  V4.DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indexes that may receive converted data, in ascending order.
            // It stays null until the first match and grows by one element per match.
            int[] _DestIndexArray = null;
            int _intDestIndexCount = 0;
            // Serves as both the next position in _DestIndexArray and the number of entries moved,
            // which is the return value.
            int _intSourceCount = 0;
            //開始位置が最終要素を超える場合は何もしない
            if (intStartIndex > destList.Count - 1)
            {
                // With intStartIndex past the last index, nothing is moved and 0 is returned.
                return _intSourceCount;
            }
            //index取得
            //短縮Noでsourceを検索して、一致したindexがあったら対象のものとする。
            for (int _intSourceIndex = intStartIndex; _intSourceIndex <= destList.Count - 1;
                                                            _intSourceIndex++)
            {
                // Only slots from intStartIndex to the end are examined, and only Modified or
                // Appended slots are recorded. Example: flags [Appended, other, Modified] with
                // intStartIndex 0 give _DestIndexArray {0, 2}. An empty destList returns 0
                // earlier, because 0 > -1.
                V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag _dest =
                        destList[_intSourceIndex].EditFlag;

                //編集フラグ有り、新規の場合
                if ((_dest == V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified ||
                    _dest == V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended))
                {
                    //追加する領域を用意する
                    int[] _tmpDestIndexArray = _DestIndexArray;
                    // The array is reallocated one larger for each match. The old array's length
                    // always equals _intDestIndexCount, so the Math.Min below copies every earlier
                    // index.
                    _DestIndexArray = new int[_intDestIndexCount + 1];
                    if (_tmpDestIndexArray != null)
                    {
                        Array.Copy(_tmpDestIndexArray, _DestIndexArray,
                            Math.Min(_intDestIndexCount + 1, _tmpDestIndexArray.Length));
                    }
                    // The new slot index goes in the last element, which the copy left unset.
                    _DestIndexArray[_intDestIndexCount] = _intSourceIndex;
                    _intDestIndexCount++;

                }
            }
            //移動先が1件以上あったら、Convertする
            if (_intDestIndexCount > 0)
            {
                // Source entries are taken in source order, and each one that qualifies fills the
                // next recorded destination slot.
                foreach (V4.DataObjectV41.Device.Address.CAbbr t in sourceList)
                {
                    // Only Registered, OnError and Appended entries are moved. Entries with any
                    // other flag are skipped without using up a destination slot.
                    V4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag _source = t.EditFlag;

                    //編集フラグがM(編集),E(エラー),N(新規)時、
                    //追加する
                    if ((_source == V4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered ||
                         _source == V4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError ||
                         _source == V4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended))
                    {
                        //送信メソッドがその他はアドレス帳構成しない
                        if (!IsEnableSendMode(t))
                        {
                            // An entry with a rejected send mode is skipped before the slot check,
                            // so it never uses up a destination slot either.
                            continue;
                        }

                        // Example: two editable slots and three qualifying source entries. The
                        // first two fill slots _DestIndexArray[0] and [1], and the third reaches
                        // this check with the count at 2 and ends the loop.
                        if (_intSourceCount >= _intDestIndexCount)
                        {
                            // Leaves the whole source loop, so no later source entries are
                            // examined.
                            break;
                        }
                        //移動先のオブジェクトをdestListから取得
                        V4.DataObjectV79.Device.Address.CAbbr _SetCAbbr =
                                                destList[_DestIndexArray[_intSourceCount]];
                        //コンバート
                        ConvertItem(t, ref _SetCAbbr);
                        // This counter indexes _DestIndexArray, and it is also the returned count
                        // of converted entries. Moving stops once it reaches _intDestIndexCount,
                        // so qualifying source entries beyond the editable slots are not moved.
                        _intSourceCount++;
                    }
                }
                
            }
            // Fewer entries than recorded slots are moved when the source runs out first. The
            // unfilled slots keep their existing contents and flags.
            return _intSourceCount;
        }

        /// <summary>
        /// 送信メソッドがその他はアドレス帳構成しない
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換可</returns>
        private static bool IsEnableSendMode(V4.DataObjectV41.Device.Address.CAbbr source)
        {
            // The send mode comes from the source entry's own method, not from a stored field.
            V4.DataObjectV41.Device.Common.CEnumDefine.SendModeType _WhatIsMySendMode = source.WhatIsMySendMode();
            // Only SendModeType.NotRegistered makes this return false; every other send mode lets
            // the entry be converted.
            if (_WhatIsMySendMode == V4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _WhatIsMySendMode == V4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _WhatIsMySendMode == V4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                // false tells CreateCollection and MoveCollection to skip this entry.
                return false;
            }
            return true;
        }

        #endregion

        #region ConvertItem
        /// <summary>
        /// CAbbr型への変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">作成する変数</param>
        /// <returns>変換したCAbbr</returns>
        public static V4.DataObjectV79.Device.Address.CAbbr ConvertItem(
                V4.DataObjectV41.Device.Address.CAbbr source, ref V4.DataObjectV79.Device.Address.CAbbr dest)
        {
            //変更しないものは、元のオブジェクトを設定
            if (dest == null)
            {
                // A new object is created only when the caller passes null, and it is written back
                // through ref. A non-null dest, as MoveCollection passes, is overwritten in place,
                // and any dest fields not assigned below keep their earlier values.
                dest = new V4.DataObjectV79.Device.Address.CAbbr();
            }
            // _retCAbbr and dest refer to the same object, so the final return of dest is the
            // object filled here.
            V4.DataObjectV79.Device.Address.CAbbr _retCAbbr = dest;

            _retCAbbr.AbbrNo = source.AbbrNo;                       //短縮No
            _retCAbbr.Name = source.Name;                           //名称
            _retCAbbr.SearchKey = source.SearchKey;                 //検索キー
            _retCAbbr.IsWellUse = source.IsWellUse;                 //よく使う
            _retCAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;   //データ通信送信の可否
            // A new ReferLicence replaces any existing one on dest, so earlier refer-licence
            // values on a reused destination are discarded.
            _retCAbbr.ReferLicence = new V4.DataObjectV79.Device.Address.Parameter.CReferLicence(); //参照権限設定
            // The mode "Level" and the group "0" are fixed values. Only ReferPossibleLevel comes
            // from the source.
            _retCAbbr.ReferLicence.UseReferLicence = "Level";   //使用する参照権限
            /* 参照権限を使用 */
            _retCAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; //レベル
            _retCAbbr.ReferLicence.ReferGroupNo = "0";          //参照可能グループ

            //送信設定
            V4.DataObjectV79.Device.Address.Parameter.CSendConfiguration _CSendConfiguration
                    = _retCAbbr.SendConfiguration;
            // SendConfiguration and the nested objects reached below are taken from dest as they
            // are, not created here, so dest must already hold them.
            _CSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;     //送信グループ
            //お知らせにメールを使用
            V4.DataObjectV79.Device.Address.Parameter.CNotificationMode _CNotificationMode
                    = _CSendConfiguration.NotificationMode;
            // Only the notification flag and its email To field are carried over from the source
            // notification settings.
            _CNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _CNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //メール情報
            V4.DataObjectV79.Device.Address.Parameter.CEmailInfo _CEmailInfo = _CSendConfiguration.EmailInfo;
            // Subject and body are copied as numbers, not as text.
            _CEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;       //件名
            _CEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;     //本文

            //宛先のタイプ
            _CSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //アドレス情報
            V4.DataObjectV79.Device.Address.Parameter.CAddressInfo _CAddressInfo
                    = _CSendConfiguration.AddressInfo;

            // Every transport block below (FTP, SMB, box, fax, WebDAV) is copied whichever send
            // mode is set, so the target holds the same unused data as the source.
            _CAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;     //送信モード
            _CAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo; //TO欄

            //FTPアドレス情報
            V4.DataObjectV79.Device.Address.Parameter.CFtpServerMode _CFtpServerMode
                = _CAddressInfo.FtpServerMode;
            // FTP user and password are copied as stored, with no conversion.
            _CFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _CFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _CFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _CFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _CFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _CFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _CFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _CFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SMBアドレス情報
            V4.DataObjectV79.Device.Address.Parameter.CSmbMode _CSmbMode = _CAddressInfo.SmbMode;
            // SMB host, user, password and folder are copied one to one.
            _CSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _CSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _CSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _CSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //BOXアドレス情報
            V4.DataObjectV79.Device.Address.Parameter.CBoxMode _CBoxMode = _CAddressInfo.BoxMode;
            // The box name and box ID are copied unchanged.
            _CBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                 //箱名称
            _CBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;               //箱ID

            //FaxアドレスPhoneNumber
            _CAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //I-Fax
            _CAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //SIP-Fax
            _CAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IP-Fax
            V4.DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode _CIPAddressFaxMode = _CAddressInfo.IPAddressFaxMode;
            // IP fax host and port are copied as they are.
            _CIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _CIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
           

            //WebDavアドレス情報
            V4.DataObjectV79.Device.Address.Parameter.CWebDavMode _CWebDavMode = _CAddressInfo.WebDavMode;
            // All seven WebDAV fields are copied, including the credentials.
            _CWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _CWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _CWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _CWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _CWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _CWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _CWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
       
            //セキュリティメール情報
            _CAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // Both short-dial numbers are copied into the address info object.
            _CAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;               //グループ集約
            // The four S/MIME fields are copied one by one, and SmimeData is then assigned as a
            // whole.
            _CAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;            //送信先No
            _CAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;        //送信先種別
            _CAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;              //証明書サイズ
            _CAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;              //証明書
            _CAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData; //S/MIME暗号化情報

            //Fax
            V4.DataObjectV79.Device.Address.Parameter.CFaxConfiguration _CFaxConfiguration = _retCAbbr.FaxConfiguration;
            // Fax settings are reached through dest.FaxConfiguration as it stands, with the same
            // assumption as for SendConfiguration that the nested objects exist.
            _CFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;//機種名

            //FAX共通設定
            V4.DataObjectV79.Device.Address.Parameter.CFaxCommonMode _CFaxCommonMode = _CFaxConfiguration.FaxCommonMode;
            // The common fax capability is copied first, and the line, communication, side and
            // original settings follow.
            _CFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability ;

            //回線情報
            V4.DataObjectV79.Device.Address.Parameter.CCommLine _CCommLine = _CFaxCommonMode.CommLine;
            // Both the automatic flag and the line value come from the source CommLine.
            _CCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            //C通信情報
            _CFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            // The ECM and V.34 modem switches are copied unchanged.
            _CFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _CFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V4.DataObjectV79.Device.Address.Parameter.CInOutSide _CInOutSide = _CFaxCommonMode.InOutSide;
            // The side setting's enable flag and side value are copied together.
            _CInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _CInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            //NumberOfOriginal
            _CFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // The original count and the check flag are copied as they are.
            _CFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //送信機能
            V4.DataObjectV79.Device.Address.Parameter.CFaxSendMode _CFaxSendMode = _CFaxConfiguration.FaxSendMode;
            // Each send-function flag is copied one to one, and the timer follows below.
            _CFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _CFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _CFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _CFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _CFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V4.DataObjectV79.Device.Address.Parameter.CTimer _CTimer = _CFaxSendMode.Timer;
            // The timer enable flag and its hour and minute are copied separately; the time is not
            // rebuilt from them.
            _CTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V4.DataObjectV79.Device.Address.Parameter.CTimeAccessValue _CTimeAccessValue = _CTimer.TimeAccessValue;
            _CTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _CTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            _CFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _CFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //ファクスの能力
            V4.DataObjectV79.Device.Address.Parameter.CCapability _CCapability = _CFaxConfiguration.IfaxMode.Capability;
            // The I-Fax capability value is copied directly. The resolution, paper and compression
            // settings below are filled under the same Capability object.
            _CCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //解像度
            V4.DataObjectV79.Device.Address.Parameter.CResolutionCapability _CResolutionCapability1
                = _CCapability.ResolutionCapability;
            // The source resolution values are strings, and ChengeBoolean turns each into the
            // target's boolean. An empty string gives false.
            _CResolutionCapability1.IsResol200_100 =
                    ChengeBoolean (source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _CResolutionCapability1.IsResol200_200 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _CResolutionCapability1.IsResol300_300 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _CResolutionCapability1.IsResol400_400 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _CResolutionCapability1.IsResol600_600 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //用紙サイズ
            V4.DataObjectV79.Device.Address.Parameter.CPaperCapability _Paper = _CCapability.PaperCapability;
            // The paper width flags are already booleans, so they are copied without conversion.
            _Paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _Paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _Paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //圧縮形式
            V4.DataObjectV79.Device.Address.Parameter.CCompression _Compression = _CCapability.Compression;
            // The compression flags are copied as booleans, one per format.
            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;     //MH
            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;     //MR
            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;   //MMR
            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            
          

            // The edit flag is converted by Common.CCommon.GetEditFlag, not copied, because the
            // V41 and V79 flag enums are separate types.
            _retCAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);  //編集フラグ

            // Returns the same object that ref dest now holds.
            return dest;
        }

        /// <summary>
        /// Turns a stored flag string into a bool, with the empty string treated as false.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty string is checked first, because System.Convert.ToBoolean throws
            // FormatException for "".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Accepts "True" or "False" in any case with surrounding white space ignored; null
                // gives false and any other text throws FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }

        #endregion

        #region Convert
        /// <summary>
        /// CAbbr型への変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後のList</returns>
        public static V4.DataObjectV79.Device.Address.CAbbrCollection Convert(
                            V4.DataObjectV41.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload applies no send-mode filter, so every source
            // entry produces one output entry.
            V4.DataObjectV79.Device.Address.CAbbrCollection _CAbbrCollection = new V4.DataObjectV79.Device.Address.CAbbrCollection();

            foreach (V4.DataObjectV41.Device.Address.CAbbr t in sourceList)
            {
                // Each entry goes through the reflection-based Convert below, not ConvertItem.
                _CAbbrCollection.Add(Convert(t));
            }
            return _CAbbrCollection;
        }

        #endregion

        #region Convert
        /// <summary>
        /// CAbbr型への変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後のCAbbr</returns>
        public static V4.DataObjectV79.Device.Address.CAbbr Convert(V4.DataObjectV41.Device.Address.CAbbr source)
        {
            //変更しないものは、元のオブジェクトを設定
            V4.DataObjectV79.Device.Address.CAbbr dest = new V4.DataObjectV79.Device.Address.CAbbr();
            // Runs before the transfer, so whatever it sets survives only where the reflection
            // copy does not write a value.
            dest.SetDefault(true);

            //リフレクションで値を転送する
            object _dest = dest ;
            // dest is a reference type (ConvertItem assigns it null), so _dest points to the same
            // object and values written through it appear on dest.
            CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.PropToField);

            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is set after the transfer, so GetEditFlag's mapping replaces whatever the
            // reflection copy put there.
            return dest;
        }

        #endregion

        #endregion

    }
}
