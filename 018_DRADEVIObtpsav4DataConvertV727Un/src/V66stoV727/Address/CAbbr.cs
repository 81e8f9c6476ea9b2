/*
 * Converts V6.6s address-book entries into V7.27 ones. CreateCollection filters entries through
 * IsEnableSendMode and converts each into a new object with ConvertItem. MoveCollection reuses
 * ConvertItem to overwrite free slots of an existing V7.27 list in place. ConvertItem copies field
 * by field, fills nested objects that must already exist on the target, rebuilds ReferLicence with
 * fixed values and maps EditFlag last through CCommon.GetEditFlag. The two Convert overloads take
 * a separate path with no send-mode filter: they start from SetDefault(true) and copy members by
 * reflection.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66stoV727.Address
{
    using System;
    using DataObjectV66s          = DRADEVIO.bt.psa.v4.DataObjectV66s;
    using DataObjectV727          = DRADEVIO.bt.psa.v4.DataObjectV727;
    using DataConvertV727         = DRADEVIO.bt.psa.v4.DataConvertV727;

    /// <summary>変換クラス（アドレス帳）</summary>
    public  class CAbbr
    {
        /// <summary>変換処理（アドレス帳コレクションデータ）</summary>
        /// <param name="sourceList">変換前コレクションデータ</param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            // Source order is kept and entries whose send mode is None or NotRegistered are
            // dropped, so the result can be shorter than sourceList; an empty source gives an
            // empty collection.
            DataObjectV727.Device.Address.CAbbrCollection retList = new DataObjectV727.Device.Address.CAbbrCollection();
            foreach (DataObjectV66s.Device.Address.CAbbr  item in sourceList)
            {
                // Reset to null for each item so ConvertItem allocates a new target instead of
                // overwriting the previous item's object.
                DataObjectV727.Device.Address.CAbbr destItem = null;

                if ( IsEnableSendMode(item) )
                {
                    // What is added is ConvertItem's return value, which is the object it
                    // allocated for the null destItem.
                    retList.Add(ConvertItem(item, ref destItem));
                }
            }
            return retList;
        }

        /// <summary>メンバシップ移行処理（アドレス帳コレクションデータ）</summary>
        /// <param name="sourceList">変換前コレクションデータ</param>
        /// <param name="destList">変換後コレクションデータ</param>
        /// <param name="intStartIndex">転送データ先開始インデックス</param>
        /// <returns>転送データ件数</returns>
        public static int MoveCollection(DataObjectV66s.Device.Address.CAbbrCollection sourceList, ref DataObjectV727.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Works in two passes: it first records the indices of destList entries from
            // intStartIndex onward whose EditFlag is Deleted or Appended, then writes eligible
            // source entries into those entries in order and returns how many it wrote. Example:
            // dest flags Registered, Deleted, Registered, Appended, Deleted with intStartIndex 1
            // give index 1, 3, 4; if four source entries qualify, the first three land at 1, 3 and
            // 4, the fourth is dropped and 3 is returned.
            int[] index = null;
            int count1 = 0;
            int count2 = 0;
            // Same reference as destList: the method changes existing elements in place and never
            // adds, removes or reassigns entries, so the ref parameter comes back as the same
            // list.
            DataObjectV727.Device.Address.CAbbrCollection _list = destList;

            // 空きエリアを検索
            if ( intStartIndex <= _list.Count-1)
            {
                // Reached only when intStartIndex lies within the list; otherwise count1 stays 0
                // and the method returns 0 without reading sourceList.
                for (int i = intStartIndex; i <= _list.Count-1; i++)
                {
                    // Only Deleted and Appended entries count as free; Registered and Modified
                    // entries are never overwritten.
                    DataObjectV727.Device.Common.CEnumDefine.EEditFlag _eEditFlag = _list[i].EditFlag;
                    if (_eEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted || _eEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        
                        // Grows index by one element per hit, copying the earlier count1 entries
                        // across (Math.Min yields tmp.Length, which equals count1), so the new
                        // slot index always goes into the last position.
                        int[] tmp = index;
                        index = new int[count1+1];
                        if (tmp != null)
                        {
                            Array.Copy(tmp, index, Math.Min(count1+1, tmp.Length));
                        }
                        index[count1] = i;
                        count1++;
                    }
                }
            }

            // 空きエリアにコンバート処理済みのデータを挿入
            if ( count1 >0 )
            {
                // Source entries are consumed in their own order; an entry takes a slot only if
                // its flag is Registered, Modified or Appended and its send mode is usable, so
                // entries with any other flag never take a slot.
                foreach (DataObjectV66s.Device.Address.CAbbr item in sourceList)
                {
                    DataObjectV66s.Device.Common.CEnumDefine.EEditFlag _eEditFlag = item.EditFlag;
                    if ( _eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered ||
                         _eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified ||
                         _eEditFlag == DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended )
                    { 

                        if ( IsEnableSendMode(item) && count2 < count1 )
                        {
                            // Entries beyond the number of free slots are skipped, so count2 stays
                            // within the array.
                            DataObjectV727.Device.Address.CAbbr _convItem = _list[index[count2]];
                            // The existing dest element is passed in, so ConvertItem overwrites it
                            // in place rather than allocating; members ConvertItem does not assign
                            // keep the values the slot already had.
                            ConvertItem(item, ref _convItem);
                            count2++;
                        }
                    }
                }
            }

            // Number of slots filled, never more than count1; it is 0 when no free slot was found.
            return count2;
        }


        /// <summary>
        /// 送信モード取得処理で有効データならど"true"を返す。（アドレス帳）
        /// </summary>
        /// <param name="source"> </param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV66s.Device.Address.CAbbr  source)
        {
            // Only None and NotRegistered mark an entry unusable; every other send mode returns
            // true.
            DataObjectV66s.Device.Common.CEnumDefine.SendModeType _SendModeType = source.WhatIsMySendMode();
            if (_SendModeType == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.None ||
                _SendModeType == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                _SendModeType == DataObjectV66s.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else
            {
                return true;
            }
        }


        /// <summary>変換処理（アドレス帳アイテムデータ）</summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV66s.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which is how CreateCollection uses it, while
            // MoveCollection passes an existing element that is reused; either way the same object
            // is handed back through ref and returned.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }

            /************************************
             * プロパティ
             ************************************/
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            /************************************
             * 下位（Parameter）
             ************************************/
            // ReferLicence
            {
                // ReferLicence is always replaced rather than filled: only the level comes from
                // the source, the mode is fixed to "Level" and the group number to "0" whatever
                // the source holds. source.ReferLicence must be non-null.
                dest.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
                dest.ReferLicence.UseReferLicence = "Level"; 
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";
            }

            // SendConfiguration
            DataObjectV727.Device.Address.Parameter.CSendConfiguration _SendConfiguration = dest.SendConfiguration;
            {
                // From here on, nested objects are read from dest and filled, not created, so
                // SendConfiguration and every nested mode object must already exist on dest, as
                // must the matching source objects; a missing one throws NullReferenceException.
                _SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                // NotificationMode
                DataObjectV727.Device.Address.Parameter.CNotificationMode _NotificationMode = _SendConfiguration.NotificationMode;
                {
                    _NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    _NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }

                // EmailInfo
                DataObjectV727.Device.Address.Parameter.CEmailInfo _EmailInfo = _SendConfiguration.EmailInfo;
                {
                    _EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    _EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }

                _SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                // AddressInfo
                {
                    // Every send-mode detail object below is copied regardless of the SendMode
                    // value, so settings of modes that are not selected also move across.
                    DataObjectV727.Device.Address.Parameter.CAddressInfo _AddressInfo = _SendConfiguration.AddressInfo;
                    _AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                    // EmailMode
                    _AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                    // FtpServerMode
                    {
                        DataObjectV727.Device.Address.Parameter.CFtpServerMode _FtpServerMode = _AddressInfo.FtpServerMode;
                        _FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        _FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password; 
                        _FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        _FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        _FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        _FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        _FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        _FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }

                    // SmbMode
                    {
                        DataObjectV727.Device.Address.Parameter.CSmbMode _SmbMode = _AddressInfo.SmbMode;
                        _SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        _SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        _SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        _SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }

                    // BoxMode
                    {
                        DataObjectV727.Device.Address.Parameter.CBoxMode _BoxMode = _AddressInfo.BoxMode;
                        _BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        _BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }

                    // FaxMode
                    _AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    // IfaxMode
                    _AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    // SipFaxMode
                    _AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    // IPAddressFaxMode
                    {
                        DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode _IPAddressFaxMode = _AddressInfo.IPAddressFaxMode;
                        _IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        _IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }

                    // WebDavMode
                    {
                        DataObjectV727.Device.Address.Parameter.CWebDavMode _WebDavMode = _AddressInfo.WebDavMode;
                        _WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        _WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        _WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        _WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        _WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        _WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        _WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }

                    // OT
                    _AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

                    // GroupOT
                    _AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    // SmimeSetting
                    _AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    // Certificate size and data are copied as separate values; CertSize is not
                    // recomputed from CertData.
                    _AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    _AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    _AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    _AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

                }
            }

            // FaxConfiguration
            DataObjectV727.Device.Address.Parameter.CFaxConfiguration _FaxConfiguration = dest.FaxConfiguration;
            {
                // NetworkFaxMode
                _FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                // FaxCommonMode
                DataObjectV727.Device.Address.Parameter.CFaxCommonMode _FaxCommonMode = _FaxConfiguration.FaxCommonMode;
                {
                    _FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                    DataObjectV727.Device.Address.Parameter.CCommLine _CommLine = _FaxCommonMode.CommLine;
                    {
                        _CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        _CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }

                    _FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    _FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    _FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    DataObjectV727.Device.Address.Parameter.CInOutSide _InOutSide = _FaxCommonMode.InOutSide;
                    {
                        _InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        _InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    _FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    _FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                // FaxSendMode
                DataObjectV727.Device.Address.Parameter.CFaxSendMode _FaxSendMode = _FaxConfiguration.FaxSendMode;
                {
                    _FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    _FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    _FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    _FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    _FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    // Timer and its TimeAccessValue are filled in place; hour and minute come
                    // across unchanged with no range check.
                    DataObjectV727.Device.Address.Parameter.CTimer _Timer = _FaxSendMode.Timer;
                    {
                        _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                        DataObjectV727.Device.Address.Parameter.CTimeAccessValue _TimeAccessValue = _Timer.TimeAccessValue;
                        {
                            _TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            _TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }

                    _FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    _FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                // IfaxMode
                {
                    // IfaxMode itself is never assigned; its Capability is reached through it, so
                    // dest.FaxConfiguration.IfaxMode.Capability must already exist.
                    DataObjectV727.Device.Address.Parameter.CCapability _Capability = _FaxConfiguration.IfaxMode.Capability;
                    {
                        _Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                        // Capability
                        DataObjectV727.Device.Address.Parameter.CResolutionCapability _ResolutionCapability = _Capability.ResolutionCapability;
                        {
                            // The source holds these resolution flags as strings; ChengeBoolean
                            // turns each into a bool, with an empty string giving false.
                            _ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            _ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            _ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            _ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            _ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                        }

                        DataObjectV727.Device.Address.Parameter.CPaperCapability _PaperCapability = _Capability.PaperCapability;
                        {
                            _PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            _PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            _PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        }

                        DataObjectV727.Device.Address.Parameter.CCompression _Compression = _Capability.Compression;
                        {
                            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                        }
                    }
                }
            }
            /************************************
             * コンバート情報
             ************************************/
            dest.EditFlag = DataConvertV727.UnityToUnity.V66stoV727.Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is set after all other fields through CCommon.GetEditFlag, and the object
            // returned is the same one stored back into dest.
            return dest;
        }
        /// <summary>
        /// An empty string gives false; anything else goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case and returns false for null but throws
        /// FormatException for other text such as "1".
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


        /// <summary>変換処理（アドレス帳アイテム・TOD用）</summary>
        /// <param name="sourceList">変換前コレクションデータ</param>
        public static DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV66s.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this path converts every entry without the send-mode
            // filter, so the result has as many entries as sourceList, in the same order.
            DataObjectV727.Device.Address.CAbbrCollection retList = new DataObjectV727.Device.Address.CAbbrCollection();
            foreach (DataObjectV66s.Device.Address.CAbbr item in sourceList)
            {
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>変換処理（アドレス帳アイテム・TOD用）</summary>
        /// <param name="source">変換前データ</param>
        public static DataObjectV727.Device.Address.CAbbr Convert(DataObjectV66s.Device.Address.CAbbr source)
        {
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();
            // Defaults are set before the reflection copy, so members the copy does not reach keep
            // defined values and anything copied overrides them.
            dest.SetDefault(true);

            // dest is a reference type, so sourceWork points at the same object; dest is what gets
            // returned, so the result relies on Transfer filling that object in place.
            object sourceWork = dest;
            CTransferByReflection.Transfer(source, ref sourceWork, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer, so the mapped flag replaces any value the reflection copy
            // wrote to EditFlag.
            dest.EditFlag = DataConvertV727.UnityToUnity.V66stoV727.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
