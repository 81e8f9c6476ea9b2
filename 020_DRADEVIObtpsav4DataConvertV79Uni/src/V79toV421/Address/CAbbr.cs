/*
 * Converts Ver.7.9 destination entries into Ver.4.2.1 destination entries. CreateCollection builds
 * a new list and skips entries whose send mode is IPAddressFax or NotRegistered. MoveCollection
 * instead overwrites, in place, the entries of an existing Ver.4.2.1 list that are flagged
 * Modified or Appended. Both pass each accepted source entry to ConvertItem, which copies field by
 * field into a given or newly created destination. The two Convert overloads take another route:
 * they keep every entry unfiltered and copy it by reflection onto a defaulted object.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Returns a new list holding one converted entry per source entry that passes
        /// IsEnableSendMode, in source order; an empty source gives an empty list. Example: sources
        /// with send modes A, IPAddressFax and B give a list of two entries, converted from the
        /// first and the third.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
            CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection _list =
                new DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr _source in sourceList)
            {
                // This is reset to null on each pass, so ConvertItem allocates a fresh object for
                // every entry instead of refilling the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr _dest = null;

                //リリース外の項目のみの場合は、２次元のみの場合はマイグレーション対象外とする
                if (true == IsEnableSendMode(_source))
                {
                    _list.Add(ConvertItem(_source, ref _dest));
                }
            }
            return _list;
        }
        /// <summary>
        /// 編集されたアイテムのみ移動します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換子先</param>
        /// <param name="intStartIndex">開始インデックス番号</param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList,
                                        ref DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection destList,
                                        int intStartIndex)
        {
            // editItemIndex grows by one for each destination slot found, holding slot indexes in
            // ascending order. pIdx is its length, and retVal counts the source entries written so
            // far.
            int[] editItemIndex = {};
            int pIdx = 0;
            int retVal = 0;

            {
                // _listP is the same list object as destList, so entries are changed in place.
                // destList itself is never reassigned, even though it is passed by reference.
                DataObjectV421.Device.Address.CAbbrCollection _listP = destList;

                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= _listP.Count - 1)
                {
                    // Phase one scans from intStartIndex to the end and records every slot whose
                    // edit flag is Modified or Appended. Slots before intStartIndex are never
                    // looked at or written.
                    for (int i = intStartIndex; i <= _listP.Count - 1; i++)
                    {
                        DataObjectV421.Device.Common.CEnumDefine.EEditFlag dist_editflag = _listP[i].EditFlag;
                        if (dist_editflag == DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified ||
                                dist_editflag == DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            Array.Resize(ref editItemIndex, pIdx + 1);
                            editItemIndex[pIdx] = i;
                            pIdx += 1;
                        }
                    }
                    // When no slot qualifies, nothing from the source is written and 0 is
                    // returned.
                    if (pIdx > 0)
                    {
                        // Phase two walks the whole source list in order and pairs the k-th
                        // eligible entry with the k-th recorded slot. Example: destination count
                        // 5, intStartIndex 1, slots 2 and 4 flagged Modified, and three eligible
                        // Registered source entries. The first entry is written into index 2 and
                        // the second into index 4. The third finds retVal equal to pIdx and is
                        // skipped, so 2 is returned.
                        foreach (DataObjectV79.Device.Address.CAbbr _source in sourceList)
                        {
                            DataObjectV79.Device.Common.CEnumDefine.EEditFlag EditFlag = _source.EditFlag;
                            // Source entries with any other edit flag fall through the switch;
                            // they are not written and use up no slot.
                            switch (EditFlag)
                            {
                                    //編集OSの編集フラグが、Default, OverWriteの場合
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    //リリース外の項目のみの場合は、２次元のみの場合はマイグレーション対象外とする
                                    if (true == IsEnableSendMode(_source))
                                    {
                                        // retVal is both the count moved so far and the index of
                                        // the next free slot. Once every collected slot is used,
                                        // the remaining source entries are not written.
                                        if (retVal >= pIdx) break;
                                        // The existing destination object is passed, so
                                        // ConvertItem fills it instead of allocating a new one.
                                        // Only its ReferLicence is replaced, and its edit flag is
                                        // overwritten with the mapped source flag.
                                        DataObjectV421.Device.Address.CAbbr _destItem = _listP[editItemIndex[retVal]];
                                        ConvertItem(_source, ref _destItem);
                                        retVal += 1;
                                    }
                                    break;
                            }
                        }
                    }
                }
            }
            //移動総数を返す
            return retVal;

        }

        /// <summary>
        /// 送信モードを取得し、リリース外の設定化どうか調べます。
        /// </summary>
        /// <param name="source">宛先リストの１アイテム</param>
        /// <returns>false リリース外アドレス true リリース外機能でない</returns>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // The entry reports its own send mode. Only IPAddressFax and NotRegistered are
            // rejected; every other value goes through the default branch and counts as enabled.
            DataObjectV79.Device.Common.CEnumDefine.SendModeType _SendMode = source.WhatIsMySendMode();

            switch (_SendMode)
            {
                case DataObjectV79.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
                case DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// アドレスの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換子</param>
        /// <returns>宛先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr
                ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source,
                            ref DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr dest)
        {
            // When the caller passes null, a new object is created and, because dest is a ref
            // parameter, the caller's variable then refers to it. Otherwise the given object is
            // filled in place, and that same reference is returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr();
            }

            // The blocks below write into the sub-objects dest already holds, such as
            // SendConfiguration, FaxConfiguration and their parts. None of these is created here,
            // so dest must already carry them.
            DataObjectV421.Device.Address.CAbbr _dest = dest;

            _dest.AbbrNo = source.AbbrNo;
            _dest.Name = source.Name;
            _dest.SearchKey = source.SearchKey;
            _dest.IsWellUse = source.IsWellUse;
            _dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only sub-object rebuilt. Its usage is fixed to "Level" and its
            // group number to "0" whatever the source holds; only the possible level comes from
            // the source.
            _dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter.CReferLicence();
            _dest.ReferLicence.UseReferLicence = "Level";
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _dest.ReferLicence.ReferGroupNo = "0";

            {
                // Each local alias refers to the destination's own sub-object, so assigning
                // through it changes dest; the aliases only shorten the access paths.
                DataObjectV421.Device.Address.Parameter.CSendConfiguration _dcSC = _dest.SendConfiguration;

                _dcSC.SendGroup = source.SendConfiguration.SendGroup;

                {
                    DataObjectV421.Device.Address.Parameter.CNotificationMode _dcSCNM = _dcSC.NotificationMode;
                    _dcSCNM.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    _dcSCNM.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }
                {
                    DataObjectV421.Device.Address.Parameter.CEmailInfo _dcSCEI = _dcSC.EmailInfo;
                    _dcSCEI.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    _dcSCEI.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }

                _dcSC.TargetAddressType = source.SendConfiguration.TargetAddressType;

                {
                    DataObjectV421.Device.Address.Parameter.CAddressInfo _dcSCAI = _dcSC.AddressInfo;

                    _dcSCAI.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    _dcSCAI.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                    {
                        DataObjectV421.Device.Address.Parameter.CFtpServerMode _dcSCAIFtp = _dcSCAI.FtpServerMode;

                        _dcSCAIFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        _dcSCAIFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        _dcSCAIFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        _dcSCAIFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        _dcSCAIFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        _dcSCAIFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        _dcSCAIFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        _dcSCAIFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }
                    {
                        DataObjectV421.Device.Address.Parameter.CSmbMode _dcSCAISmb = _dcSCAI.SmbMode;

                        _dcSCAISmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        _dcSCAISmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        _dcSCAISmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        _dcSCAISmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }
                    {
                        DataObjectV421.Device.Address.Parameter.CBoxMode _dcSCAIBox = _dcSCAI.BoxMode;

                        _dcSCAIBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        _dcSCAIBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }
                    _dcSCAI.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    _dcSCAI.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    _dcSCAI.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    {
                        DataObjectV421.Device.Address.Parameter.CIPAddressFaxMode _dcSCAIFabIP = _dcSCAI.IPAddressFaxMode;
                        _dcSCAIFabIP.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        _dcSCAIFabIP.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }

                    {
                        DataObjectV421.Device.Address.Parameter.CWebDavMode _dcSCAIWebDav = _dcSCAI.WebDavMode;

                        _dcSCAIWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        _dcSCAIWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        _dcSCAIWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        _dcSCAIWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        _dcSCAIWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        _dcSCAIWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        _dcSCAIWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }

                    _dcSCAI.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    _dcSCAI.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    // S/MIME (Unity→Unity)
                    {
                        DataObjectV421.Device.Address.Parameter.CSmimeSetting _dcSCAISetting = _dcSCAI.SmimeSetting;

                        _dcSCAISetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        _dcSCAISetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        _dcSCAISetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        _dcSCAISetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    }
                    _dcSCAI.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                }//AddressInfo
            }//SC
            {
                //FC
                DataObjectV421.Device.Address.Parameter.CFaxConfiguration _dcFC = _dest.FaxConfiguration;

                _dcFC.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                {
                    DataObjectV421.Device.Address.Parameter.CFaxCommonMode _dcFCFCM = _dcFC.FaxCommonMode;

                    _dcFCFCM.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    {
                        DataObjectV421.Device.Address.Parameter.CCommLine _dcFCFCMCL = _dcFCFCM.CommLine;

                        _dcFCFCMCL.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        // The line value is copied unchanged even when it is Line3 or Line4; only
                        // the CommLine field is overridden below. Because Equals is called on it,
                        // the source Line must not be null.
                        _dcFCFCMCL.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                        if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
                            source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
                        {
                            // For Line3 or Line4, CommLine becomes "None". For any other value,
                            // CommLine is not copied from the source and keeps whatever the
                            // destination already held.
                            _dcFCFCMCL.CommLine = "None";
                        }
                    }

                    _dcFCFCM.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    _dcFCFCM.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    _dcFCFCM.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    {
                        DataObjectV421.Device.Address.Parameter.CInOutSide _dcFCFCMIOS = _dcFCFCM.InOutSide;

                        _dcFCFCMIOS.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        _dcFCFCMIOS.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    _dcFCFCM.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    _dcFCFCM.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }//FCM
                {
                    DataObjectV421.Device.Address.Parameter.CFaxSendMode _dcFCFSM = _dcFC.FaxSendMode;

                    _dcFCFSM.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    _dcFCFSM.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    _dcFCFSM.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    _dcFCFSM.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    _dcFCFSM.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    {
                        DataObjectV421.Device.Address.Parameter.CTimer _dcFCFSMT = _dcFCFSM.Timer;
                        _dcFCFSMT.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        {
                            DataObjectV421.Device.Address.Parameter.CTimeAccessValue _dcFCFSMTTA = _dcFCFSMT.TimeAccessValue;

                            _dcFCFSMTTA.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            _dcFCFSMTTA.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                        }
                    }
                    _dcFCFSM.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    _dcFCFSM.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }//FSM

                {
                    DataObjectV421.Device.Address.Parameter.CCapability _dcFCICCap = _dcFC.IfaxMode.Capability;

                    _dcFCICCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    {
                        DataObjectV421.Device.Address.Parameter.CResolutionCapability _dcFCICCRC = _dcFCICCap.ResolutionCapability;

                        // The source resolution flags are strings while the destination ones are
                        // booleans, so each goes through ChengeBoolean. For example, "" gives
                        // false and "True" gives true.
                        _dcFCICCRC.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        _dcFCICCRC.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        _dcFCICCRC.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        _dcFCICCRC.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        _dcFCICCRC.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }

                    {
                        DataObjectV421.Device.Address.Parameter.CPaperCapability _dcFCICCPC = _dcFCICCap.PaperCapability;

                        _dcFCICCPC.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        _dcFCICCPC.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        _dcFCICCPC.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }

                    {
                        DataObjectV421.Device.Address.Parameter.CCompression _dcFCICCComp = _dcFCICCap.Compression;

                        _dcFCICCComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        _dcFCICCComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        _dcFCICCComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        _dcFCICCComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }//FC


            // GetEditFlag maps the Ver.7.9 edit flag to the Ver.4.2.1 flag type. On a slot reused
            // by MoveCollection, this replaces the Modified or Appended flag that made the slot
            // eligible.
            _dest.EditFlag = DataConvertV79.UnityToUnity.V79toV421.Common.CCommon.GetEditFlag(source.EditFlag);

            // dest and _dest are the same object at this point.
            return dest;
        }

        /// <summary>
        /// 文字列をブール値に変換する
        /// </summary>
        /// <param name="strParam">変換元</param>
        /// <returns>変換結果</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty string is mapped to false here because Convert.ToBoolean would throw
            // FormatException for it. A null string does not match this test, but
            // Convert.ToBoolean returns false for null.
            if (strParam == "")
            {
                return false;
            }

            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, ignoring
                // surrounding white space. Any other text throws FormatException, which is not
                // caught here and ends the whole ConvertItem call.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// V4.1宛先リストクラスを返します。
        /// </summary>
        /// <param name="source">変換元Ver.7.9 宛先リストクラス</param>
        /// <returns>変換先Ver.4.1 宛先リストクラス</returns>
        public static DataObjectV421.Device.Address.CAbbrCollection
            Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry, including IPAddressFax and
            // NotRegistered ones, and converts each through the reflection-based overload below.
            // The result has as many entries as the source, in the same order.
            DataObjectV421.Device.Address.CAbbrCollection _list =
                new DataObjectV421.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _source in sourceList)
            {
                _list.Add(Convert(_source));
            }
            return _list;
        }

        /// <summary>
        /// V4.1宛先クラスを返します。
        /// </summary>
        /// <param name="source">Ver.7.9 宛先クラス</param>
        /// <returns>Ver.4.1  宛先クラス</returns>
        public static DataObjectV421.Device.Address.CAbbr Convert
                (DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV421.Device.Address.CAbbr _dest = new DataObjectV421.Device.Address.CAbbr();

            // SetDefault(true) runs before the transfer, so destination members that the transfer
            // does not write keep default values.
            _dest.SetDefault(true);

            object destObj = (object)_dest;
            // Transfer copies from the source by reflection in FieldToProp mode. The cast to
            // object is only needed because the parameter is a ref object. CAbbr is a reference
            // type, since it can hold null, so destObj refers to the same instance as _dest.
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is set after the transfer, so the mapped value replaces anything the
            // transfer wrote to it.
            _dest.EditFlag = DataConvertV79.UnityToUnity.V79toV421.Common.CCommon.GetEditFlag(source.EditFlag);

            return _dest;
        }
    }
}
