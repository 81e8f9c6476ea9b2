/*
 * Converts address-book entries from the V719 data objects into the V51 data objects.
 * CreateCollection builds a new V51 list, while MoveCollection writes converted entries into
 * existing V51 slots flagged Appended or Deleted, starting at a given index. Both skip entries
 * whose send mode is Fax or WebDav, and both pass each entry through ConvertItem, which copies
 * fields one by one into the destination's nested objects. The Convert overloads in the last
 * region work differently: they give a new V51 entry its defaults, copy members by reflection and
 * apply no send-mode filter. Every path ends by mapping the source edit flag through
 * CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Address
{
    /// <summary>
    /// アドレス帳コンバートクラス。
    /// </summary>
    public class CAbbr
    {
        #region Firtst
        /// <summary>
        /// ソースのリストから、デスティネーションのリストを作成する。
        /// </summary>
        /// <param name="sourceList">ソースのリスト。</param>
        /// <returns>リスト。</returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // The result is always a new list, so an empty source gives an empty but non-null
            // list.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection list = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // Set back to null on every pass so that ConvertItem allocates a new V51 entry
                // each time; if one variable were kept across passes, every list slot would point
                // at the same object and hold the last entry's values.
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest = null;

                // Fax and WebDav entries are dropped, so the result can be shorter than the
                // source; for example, three source entries of which one is Fax give a list of
                // two.
                if (IsEnableSendMode(item))
                {
                    list.Add(ConvertItem(item,ref dest));
                }
            }
            return list;
        }
        #endregion

        #region Second
        /// <summary>
        /// ソースのリストから、デスティネーションのリストのインデックスのアイテムに、変更分のみコピーする。
        /// </summary>
        /// <param name="sourceList">ソースのリスト。</param>
        /// <param name="destList">デスティネーションのリスト。</param>
        /// <param name="intStartIndex">開始インデックス。</param>
        /// <returns>設定するアイテムの数。</returns>
        static public int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection destList, 
            int intStartIndex)
        {
            //開始ポジションより前のアイテムの数。
            int[] datum = null;
            // datum holds the indexes of destList entries, at or after intStartIndex, whose flag
            // is Appended or Deleted, and datumCount is its length; datum stays null while nothing
            // is found.
            int datumCount = 0;

            //設定するアイテムの数。
            int count = 0;

            //変更分の位置を検索し、数をカウントする。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection destLimitStart = destList;
            // The scan runs only when intStartIndex is below Count. For example, with Count 5
            // a start index of 5 or more skips everything and the method returns 0.
            if (intStartIndex < destLimitStart.Count)
            {
                // The scan covers every entry from intStartIndex through the last entry; entries
                // with any other edit flag are passed over.
                for (int i = intStartIndex ; i <= destLimitStart.Count - 1; i++)
                {
                    switch (destLimitStart[i].EditFlag)
                    {
                    case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        // Array.Resize grows the array by one element for each match and creates
                        // it on the first match, because datum starts out null.
                        Array.Resize(ref datum, datumCount + 1);
                        datum[datumCount++] = i;
                        break;
                    }
                }

                //開始ポジションより後ろに変更分があれば。
                if (datumCount > 0)
                {
                    //ソースのリストから作成できるアイテムを、デスティネーションのリストに追加する。
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
                    {
                        // Only source entries flagged Registered, Modified or NotRegistered are
                        // candidates; an entry with any other flag is skipped and uses up no slot.
                        switch (item.EditFlag)
                        {
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                            // count is both the position in datum of the next slot and the return
                            // value, so it never exceeds datumCount. Example: destList has six
                            // entries, intStartIndex is 2, and entries 3 and 5 are Appended or
                            // Deleted, so datum is {3, 5}; with three accepted sources, the first
                            // two are written into entries 3 and 5 and the method returns 2.
                            if (IsEnableSendMode(item) && count < datumCount)
                            {
                                // The k-th accepted source entry overwrites the k-th Add or Del
                                // slot in place, because dest already refers to an element of
                                // destList. Accepted source entries beyond datumCount are not
                                // written.
                                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest = destLimitStart[datum[count]];
                                ConvertItem(item, ref dest);
                                count++;
                            }
                            break;
                        }
                    }
                }
            }
            // Returns 0 when no slot was found or no source entry qualified; destList is never
            // assigned a new list here, and only its elements change.
            return count;
        }
        #endregion

        #region 共有
        /// <summary>
        /// ソースのアイテムから作成できるアイテムかどうか。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        static private bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // Only the Fax and WebDav send modes return false; every other value reaches the
            // default case and returns true.
            switch (source.WhatIsMySendMode())
            {
            //====================
            //作成しない。
            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Fax:
            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.WebDav:
                return false;
            //====================
            default:
                return true;
            }
        }

        /// <summary>
        /// ソースのアイテムを、デスティネーションのアイテムにコンバートする。
        /// </summary>
        /// <param name="source">ソースのアイテム。</param>
        /// <param name="dest">デスティネーションのアイテム。</param>
        /// <returns>デスティネーションのアイテム。</returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest)
        {
            // When the caller passes null, a new V51 entry is created and returned through both
            // the ref parameter and the return value; otherwise the given entry is overwritten in
            // place, and MoveCollection depends on that to update existing slots.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr();
            }
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr setP = dest;
            setP.AbbrNo = source.AbbrNo;
            setP.Name = source.Name;
            setP.SearchKey = source.SearchKey;
            setP.IsWellUse = source.IsWellUse;
            setP.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照権限。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CReferLicence setReferLicence = setP.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced with a new object on every call. UseReferLicence is always
            // "Level" and ReferGroupNo is always "0", and only ReferPossibleLevel comes from the
            // source, so the source's group and mode values are not carried over.
            setReferLicence.UseReferLicence = "Level";
            setReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            setReferLicence.ReferGroupNo = "0";

            //送信設定情報。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CSendConfiguration setS = setP.SendConfiguration;
            // SendConfiguration and the nested objects below it are read from the destination and
            // written into, not created here, so the destination entry must already hold them or
            // the first member access throws NullReferenceException.
            setS.SendGroup = source.SendConfiguration.SendGroup;

            //通知メール設定。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CNotificationMode setN = setS.NotificationMode;
            setN.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            setN.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //件名/本文設定。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CEmailInfo setE = setS.EmailInfo;
            setE.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            setE.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            setS.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //送信モード情報。
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CAddressInfo setA = setS.AddressInfo;
            // Settings for every send mode are copied whatever the entry's own SendMode is; the
            // destination therefore receives the FTP, SMB, box, fax and WebDav fields together.
            setA.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            setA.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CFtpServerMode setC = setA.FtpServerMode;
                setC.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                setC.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                setC.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                setC.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                setC.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                setC.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                setC.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                setC.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            }
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CSmbMode setC = setA.SmbMode;
                setC.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                setC.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                setC.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                setC.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            }
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CBoxMode setC = setA.BoxMode;
                setC.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                setC.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            }
            setA.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            setA.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            setA.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CIPAddressFaxMode setC = setA.IPAddressFaxMode;
                setC.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                setC.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            }
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CWebDavMode setC = setA.WebDavMode;
                setC.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                setC.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                setC.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                setC.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                setC.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                setC.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                setC.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            }
            setA.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            setA.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            setA.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            setA.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            setA.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            setA.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            setA.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //ファックス設定情報
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CFaxConfiguration setF = setP.FaxConfiguration;

            //ファックスモード情報
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CNetworkFaxMode setM = setF.NetworkFaxMode;
            setM.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //ファックス共通情報
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CFaxCommonMode setFC = setF.FaxCommonMode;
            // The fax configuration tree is filled the same way, by writing into the existing
            // destination sub-objects level by level, down to the timer's hour and minute.
            setFC.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CCommLine setM2 = setFC.CommLine;
                setM2.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                setM2.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            }
            setFC.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            setFC.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            setFC.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CInOutSide setM2 = setFC.InOutSide;
                setM2.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                setM2.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            }
            setFC.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            setFC.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //ファックス送信モード情報
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CFaxSendMode setS2 = setF.FaxSendMode;
            setS2.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            setS2.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            setS2.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            setS2.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            setS2.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CTimer setM2 = setS2.Timer;
                setM2.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                {
                    DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CTimeAccessValue setL = setM2.TimeAccessValue;
                    setL.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                    setL.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                }
            }
            setS2.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            setS2.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //ネットワークファックスモード情報
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CIfaxCapability setI = setF.IfaxMode;
            {
                DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CCapability setC2 = setI.Capability;
                setC2.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                {
                    DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CResolutionCapability setR = setC2.ResolutionCapability;
                    // The source holds these resolution flags as strings and V51 holds them as
                    // booleans, so each one goes through ChengeBoolean; an empty string becomes
                    // false.
                    setR.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                    setR.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                    setR.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                    setR.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                    setR.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                }
                {
                    DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CPaperCapability setR = setC2.PaperCapability;
                    setR.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                    setR.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                    setR.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                }
                {
                    DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CCompression setR = setC2.Compression;
                    setR.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                    setR.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                    setR.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                    setR.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                }
            }

            //最後に差分情報を設定しておく。
            setP.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Common.CCommon.GetEditFlag(source.EditFlag);
            // Returns the same object that dest now refers to, so a caller can use either the
            // return value or the ref argument.
            return dest;
        }

        private static
             bool ChengeBoolean(string strParam)
        {
            // An empty string returns false before System.Convert.ToBoolean is reached. That
            // method accepts only "True" or "False" in any letter case, ignores surrounding white
            // space, returns false for null and throws FormatException for any other text.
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



        #region 工事中

        /// <summary>
        /// アドレス帳用初回送信アドレスコンバート。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Every entry is converted with no send-mode filter, so Fax and WebDav entries are
            // kept here, unlike in CreateCollection and MoveCollection.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection collection = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                collection.Add(Convert(item));
            }
            return collection;
        }

        /// <summary>
        /// アドレス帳用初回送信アドレスコンバート。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // SetDefault(true) fills the new entry before the reflection copy, so any member the
            // copy does not write keeps its default value.
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr();
            dest.SetDefault(true);
            object target = dest;
            // Transfer takes its target as a ref object parameter, which is why dest is first
            // placed in the object variable target.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            // Because EditFlag is set after the transfer, the mapped flag is the final value,
            // whatever the transfer wrote to that member.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
