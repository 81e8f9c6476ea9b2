/*
 * Converts address-book entries from the V711 data objects into V52 ones. CreateCollection builds
 * a new list and keeps only entries whose send mode IsEnableSendMode accepts. MoveCollection
 * writes into existing destination entries instead, starting at a given index and using only slots
 * whose edit flag is Deleted or Registered. Both paths rely on ConvertItem, which copies fields
 * one by one and rebuilds the reference licence in level mode. The two Convert overloads copy by
 * reflection onto a defaulted object instead. Each conversion path ends by mapping the edit flag
 * through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Address
{
    /// <summary>
    /// 宛先情報の変換を行うクラス
    /// </summary>
    public class CAbbr
    {
        #region パブリックメソッド
        /// <summary>
        /// 指定したオブジェクトのリストから新しくリストを作成し返す
        /// </summary>
        /// <param name="sourceList">元データのリスト</param>
        /// <returns>変換したリスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // The result is always a new collection, so an empty source list gives an empty
            // collection rather than null.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr _Item in sourceList)
            {
                // Starting from null makes ConvertItem allocate a new V52 entry for this item, so
                // every added element is a distinct object and no earlier entry is overwritten.
                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _DestItem = null;
                // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter
                // than the source. For example, four source entries of which one is a group entry
                // give three results.
                if (IsEnableSendMode(_Item))
                {
                    // The value returned by ConvertItem is what is added; the ref variable is not
                    // used afterwards.
                    _Result.Add(ConvertItem(_Item, ref _DestItem));
                }
            }

            return _Result;
        }
        #endregion
        #region プライベートメソッド

        /// <summary>
        /// 指定したオブジェクトのリストから新しくリストを作成し返す
        /// </summary>
        /// <param name="sourceList">元データのリスト</param>
        /// <param name="destList">変換結果受け渡し用リスト</param>
        /// <param name="intStartIndex">変換開始位置</param>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // intAddIndex holds the destination indexes that may be overwritten and intAdd counts
            // them. intResult counts how many of those slots have actually been written.
            int[] intAddIndex = null;
            int intAdd = 0;
            int intResult = 0;

            // Nothing is moved unless the start index lies within the destination list; the
            // method then returns 0. With five destination items, a start index of 5 or more does
            // no work.
            if (intStartIndex <= destList.Count - 1)
            {
                // Every destination index from the start index to the end is checked, and matching
                // indexes are recorded in ascending order.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV52.Device.Common.CEnumDefine.EEditFlag _EditFlag2 = destList[i].EditFlag;
                    //EEditFlag.Delete,  // 削除指示
                    //EEditFlag.Move      // １件移動指示　
                    if (_EditFlag2 == DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted ||
                        _EditFlag2 == DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // The index array grows by one for each match: the old array is copied
                        // into a new one that is one element longer. Tracing it, a first match at
                        // index 2 gives [2] and a second at index 4 copies one element and gives
                        // [2,4], with intAdd then 2.
                        int[] intArr = intAddIndex;
                        intAddIndex = new int[intAdd + 1];
                        if (intArr != null)
                            Array.Copy(intArr, intAddIndex, Math.Min(intAdd + 1, intArr.Length));
                        intAddIndex[intAdd] = i;
                        intAdd++;
                    }
                }

                // With no usable slot the source list is never read and the method returns 0.
                if (intAdd > 0)
                {
                    // Source entries are read in list order, and each one that has a Registered or
                    // Modified flag and an accepted send mode takes the next free slot. For
                    // example, slots [1,3] and three qualifying source entries fill destList[1]
                    // and destList[3] and return 2.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr _Item in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag _EditFlag = _Item.EditFlag;

                        //EEditFlag.None,     // none
                        //EEditFlag.Set,       // １件追加・変更
                        //EEditFlag.Replace    // 全件入れ替え指示
                        if (_EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            _EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            _EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            if (intResult < intAdd && IsEnableSendMode(_Item))
                            {
                                // Slots are filled in the order they were found, and intResult
                                // counts how many were used. Qualifying source entries beyond the
                                // intAdd slots collected are not written.
                                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _DestItem = destList[intAddIndex[intResult]];
                                // Because _DestItem already refers to an element of destList,
                                // ConvertItem overwrites that object's fields in place. The list
                                // itself is neither reassigned nor resized.
                                ConvertItem(_Item, ref _DestItem);
                                intResult++;
                            }

                        }
                    }
                }
            }

            // The return value is the number of destination entries overwritten, always between 0
            // and the number of slots found.
            return intResult;
        }

        /// <summary>
        /// 送信モードの取得
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>送信モード</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            // Whether an entry is sent depends only on the send mode reported by WhatIsMySendMode
            // on the source entry.
            DataObjectV711.Device.Common.CEnumDefine.SendModeType _SendModetype = source.WhatIsMySendMode();

            // Entries whose mode is GroupAbbr or NotRegistered are excluded, and every other mode
            // is accepted.
            if (_SendModetype == DataObjectV711.Device.Common.CEnumDefine.SendModeType.GroupAbbr ||
                _SendModetype == DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _SendModetype == DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>変換した値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr dest)
        {
            // When dest is null a new V52 entry is created; otherwise the given object is updated
            // in place and the same reference is returned, which MoveCollection relies on. The
            // reference licence is replaced by a new object fixed to level mode with group "0", so
            // only the source's level is carried over, not its mode or group.
            if (dest == null)
            {
                dest = new DataObjectV52.Device.Address.CAbbr();
            }

            // 宛先番号
            dest.AbbrNo = source.AbbrNo;
            //名前
            dest.Name = source.Name;
            // 検索キー
            dest.SearchKey = source.SearchKey;
            // よく使うアドレス帳かどうかを識別する情報 
            dest.IsWellUse = source.IsWellUse;
            // 通信設定の使用フラグ
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限
            dest.ReferLicence = new DataObjectV52.Device.Address.Parameter.CReferLicence();
            // 参照権　レベル指定
            dest.ReferLicence.UseReferLicence = "Level";
            // 参照権レベル
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 参照権グループ
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信機能
            DataObjectV52.Device.Address.Parameter.CSendConfiguration _SendConfiguration = dest.SendConfiguration;
            // 送信区分
            _SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知
            DataObjectV52.Device.Address.Parameter.CNotificationMode _NotificationMode = _SendConfiguration.NotificationMode;
            // The nested send objects such as SendConfiguration and NotificationMode are not
            // created here. They are read from dest and written through, so each must already be
            // non-null on dest or the write throws NullReferenceException.
            _NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // 通知メール情報
            DataObjectV52.Device.Address.Parameter.CEmailInfo _EmailInfo = _SendConfiguration.EmailInfo;
            // Subject and contents numbers are copied as they are; no lookup or check is made
            // against them here.
            _EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //送信モード区分
            _SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信先情報
            DataObjectV52.Device.Address.Parameter.CAddressInfo _AddressInfo = _SendConfiguration.AddressInfo;
            //送信モード
            _AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            //メールモード詳細
            _AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTP情報
            DataObjectV52.Device.Address.Parameter.CFtpServerMode _FtpServerMode = _AddressInfo.FtpServerMode;
            // FTP settings, user and password included, are copied value for value with no
            // conversion.
            _FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SMB情報
            DataObjectV52.Device.Address.Parameter.CSmbMode _SmbMode = _AddressInfo.SmbMode;
            // SMB host, credentials and folder are copied unchanged, in the same way as the FTP
            // block.
            _SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //Box情報
            DataObjectV52.Device.Address.Parameter.CBoxMode _BoxMode = _AddressInfo.BoxMode;
            // The box name and ID are copied as a pair so that the destination box entry matches
            // the source.
            _BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FAX番号
            _AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //iFAX情報
            _AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //SipFax情報
            _AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IPFax情報
            DataObjectV52.Device.Address.Parameter.CIPAddressFaxMode _IPAddressFaxMode = _AddressInfo.IPAddressFaxMode;
            // Host and port for IP-address fax are copied without validation.
            _IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WebDav情報
            DataObjectV52.Device.Address.Parameter.CWebDavMode _WebDavMode = _AddressInfo.WebDavMode;
            // Every WebDAV setting, including the proxy and SSL flags, is carried over directly.
            _WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // アドレス帳情報
            _AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            //グループアドレス帳情報
            _AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // Smime設定情報
            _AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // CertSize and CertData are copied side by side without recalculation, so the size
            // stays whatever value the source held.
            _AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            //Smime有効フラグ
            _AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //Fax送信機能
            DataObjectV52.Device.Address.Parameter.CFaxConfiguration _FaxConfiguration = dest.FaxConfiguration;
            // The fax configuration is filled the same way: each nested object is taken from
            // dest.FaxConfiguration and its properties are set from the matching source path.
            _FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DataObjectV52.Device.Address.Parameter.CFaxCommonMode _FaxCommonMode = _FaxConfiguration.FaxCommonMode;
            _FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV52.Device.Address.Parameter.CCommLine _CommLine = _FaxCommonMode.CommLine;
            _CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // The overseas, ECM and V.34 flags are copied one to one and are not derived from the
            // line settings above.
            _FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV52.Device.Address.Parameter.CInOutSide _InOutSide = _FaxCommonMode.InOutSide;
            _InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            _FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            DataObjectV52.Device.Address.Parameter.CFaxSendMode _FaxSendMode = _FaxConfiguration.FaxSendMode;
            _FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV52.Device.Address.Parameter.CTimer _Timer = _FaxSendMode.Timer;
            _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV52.Device.Address.Parameter.CTimeAccessValue _TimeAccessValue = _Timer.TimeAccessValue;
            // Hour and minute are copied with no range check, so any value in the source reaches
            // the destination.
            _TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // TxSUB and TxPWD are copied in the same pass as the other send-mode settings.
            _FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Ifax能力設定
            DataObjectV52.Device.Address.Parameter.CCapability _Capability = _FaxConfiguration.IfaxMode.Capability;
            // The overall Ifax capability is copied first, and the detailed resolution, paper and
            // compression capabilities follow.
            _Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV52.Device.Address.Parameter.CResolutionCapability _ResolutionCapability = _Capability.ResolutionCapability;
            // The source holds these resolution capabilities as strings and the destination as
            // booleans, so each one goes through ChengeBoolean. There, an empty string becomes
            // false and "True" becomes true.
            _ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV52.Device.Address.Parameter.CPaperCapability _PaperCapability = _Capability.PaperCapability;
            // Paper-width and compression capabilities are assigned directly, with no string
            // conversion.
            _PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV52.Device.Address.Parameter.CCompression _Compression = _Capability.Compression;
            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            
            // The edit flag is mapped rather than copied because the V711 and V52 enums are
            // separate types. It is set last, after every other field.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Common.CCommon.GetEditFlag(source.EditFlag);
            // This is the same object held in dest, whether it was newly created or passed in.
            return dest;
        }

        /// <summary>
        /// 指定された文字列をブール型に変換して返します
        /// </summary>
        /// <param name="strParam">変換する文字列</param>
        /// <returns>変換後の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false, so it never reaches Convert.ToBoolean.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
                // white space ignored, and returns false for null. Any other text throws
                // FormatException, which then escapes ConvertItem.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 指定したオブジェクトのリストから新しくリストを作成し返す
        /// </summary>
        /// <param name="sourceList">元データのリスト</param>
        /// <returns>変換したリスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every entry with no send-mode
            // filter, so the result has as many items as the source.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr _Item in sourceList)
            {
                // Each item goes through the reflection-based overload below rather than through
                // ConvertItem.
                _Result.Add(Convert(_Item));
            }

            return _Result;
        }

        /// <summary>
        /// 指定したオブジェクトから新しくオブジェクトを作成し返す
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CAbbr();
            // Defaults are set first so that destination members with no same-named counterpart in
            // the source keep their default values after the copy.
            _Result.SetDefault(true);

            // コピー処理(同じ名称のフィールド・プロパティ同士で値を上書き)
            object o = _Result;
            // Transfer receives the target through the object variable o. The method returns
            // _Result, so only changes made to that same object are kept, and any new object
            // assigned to o would be ignored.
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);
            // The edit flag is assigned after the reflection copy so that the mapped value
            // replaces whatever the copy left in that member.
            _Result.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Common.CCommon.GetEditFlag(source.EditFlag);
            return _Result;
        }
        #endregion
    }
}
