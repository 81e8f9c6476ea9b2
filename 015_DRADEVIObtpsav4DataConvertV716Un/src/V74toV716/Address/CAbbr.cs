/*
 * Converts address-book entries from the V74 model to the V716 model. CreateCollection builds a
 * new list that holds only entries whose send mode is not NotRegistered. Convert builds a new list
 * of every entry through a reflection copy. MoveCollection writes converted source entries into
 * existing destination slots flagged Modified or Deleted. CreateCollection and MoveCollection both
 * use IsEnableSendMode as their filter and ConvertItem to fill a given or newly created
 * destination field by field, including the mapped edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using ADRSSPARAM716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using CMN74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common;
using CMN716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V74toV716.Address
{
    /// <summary>
    ///新客先コレクションを作成する（又は変換する）
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        ///新客先を作成する
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns>変換済コレクション</returns>
        public static ADRSS716.CAbbrCollection CreateCollection(ADRSS74.CAbbrCollection sourceList)
        {
            ADRSS716.CAbbrCollection returnValue = new ADRSS716.CAbbrCollection();
            // Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            // than the source; an empty source gives an empty collection, and a null source throws
            // on the foreach.
            foreach (ADRSS74.CAbbr sourceItem in sourceList)
            {
                // Reset to null on every pass, so ConvertItem allocates a new entry each time
                // instead of overwriting the previous one.
                ADRSS716.CAbbr destItem = null;
                if (IsEnableSendMode(sourceItem))
                {
                    returnValue.Add(ConvertItem(sourceItem, ref destItem));
                }
            }
            return returnValue;
        }


        /// <summary>
        /// 新客先エリアデータの 差分コピー処理
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <param name="destList">変換先コレクション</param>
        /// <param name="intStartIndex">差分コピー開始位置</param>
        /// <returns>差分コピーした件数</returns>
        public static int MoveCollection(ADRSS74.CAbbrCollection sourceList, ref ADRSS716.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the indices of destination slots that may be overwritten and grows by one
            // element per hit; wCnt counts those slots, and wTemp counts the slots already filled,
            // which is also the return value.
            int[] wDestIndex = null;
            int wCnt = 0;
            int wTemp = 0;

            // 差分コピー範囲の探査 ( 要更新の位置を索敵する)
            if (intStartIndex <= destList.Count - 1)
            {
                // Scans from intStartIndex to the end. For example, flags [Registered, Modified,
                // Registered, Deleted] with intStartIndex 0 give wDestIndex {1, 3} and wCnt 2. A
                // start index past the last slot skips all work and returns 0.
                for (int wDestCnt = intStartIndex; wDestCnt <= destList.Count - 1; wDestCnt++)
                {
                    CMN716.CEnumDefine.EEditFlag tprSts;

                    tprSts = destList[wDestCnt].EditFlag;
                    if ((tprSts == CMN716.CEnumDefine.EEditFlag.Modified) || (tprSts == CMN716.CEnumDefine.EEditFlag.Deleted))
                    {
                        int[] _buffer = wDestIndex;
                        // The array is reallocated one element larger and the earlier indices are
                        // copied back; Math.Min always resolves to the old length here, because
                        // the new array is exactly one element longer.
                        wDestIndex = new int[wCnt + 1];
                        if (_buffer != null)
                        {
                            Array.Copy(_buffer, wDestIndex, Math.Min(wCnt + 1, _buffer.Length));
                        }
                        wDestIndex[wCnt] = wDestCnt;
                        wCnt += 1;
                    }
                }

                // 差分処理コピー範囲が存在する場合
                if (wCnt > 0)
                {
                    // Source entries are taken in list order and matched to the collected slots in
                    // ascending index order. Continuing the example, if three source entries
                    // qualify, the first two fill slots 1 and 3, the third is not written, and 2
                    // is returned.
                    foreach (ADRSS74.CAbbr sourceItem in sourceList)
                    {
                        CMN74.CEnumDefine.EEditFlag tprSts;

                        tprSts = sourceItem.EditFlag;

                        // Only Registered, Appended or Modified source entries are copied; an
                        // entry with any other flag is skipped without using up a slot.
                        if (tprSts == CMN74.CEnumDefine.EEditFlag.Registered
                            || tprSts == CMN74.CEnumDefine.EEditFlag.Appended
                            || tprSts == CMN74.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(sourceItem) && wTemp < wCnt)
                            {
                                // wTemp is kept below wCnt; source entries beyond the reusable
                                // slots are not copied.
                                ADRSS716.CAbbr destItem = destList[wDestIndex[wTemp]];
                                // destItem is already non-null here, so ConvertItem overwrites
                                // that existing object in place, including its EditFlag, and the
                                // list keeps holding the same object reference.
                                ConvertItem(sourceItem, ref destItem);
                                wTemp += 1;
                            }
                        }
                    }
                }
            }

            // The number of destination slots overwritten, never more than the number of Modified
            // or Deleted slots found from intStartIndex onward.
            return wTemp;
        }

        /// <summary>
        /// 可能な送信種別かを判定する
        /// </summary>
        /// <param name="source">変換もと</param>
        /// <returns>trueである</returns>
        private static bool IsEnableSendMode(ADRSS74.CAbbr source)
        {
            // Every comparison below tests NotRegistered, so the method returns false only for
            // that mode and true for any other send mode.
            CMN74.CEnumDefine.SendModeType tprSendMode = source.WhatIsMySendMode();

            // 可能な送信モードか
            if ((tprSendMode == CMN74.CEnumDefine.SendModeType.NotRegistered)
                || (tprSendMode == CMN74.CEnumDefine.SendModeType.NotRegistered)
                || (tprSendMode == CMN74.CEnumDefine.SendModeType.NotRegistered))
            {

                return false;
            }


            return true;
        }


        /// <summary>
        /// Writes a V74 entry into dest, creating dest first when it is null, and returns that same
        /// object. ReferLicence is replaced with a new object. Every other nested parameter object
        /// (send, address, fax and so on) is taken from dest as it is and filled member by member.
        /// So dest's sub-objects and every source sub-object read must already be non-null. When an
        /// existing dest is reused, members not assigned here keep their previous values.
        /// </summary>
        public static ADRSS716.CAbbr ConvertItem(ADRSS74.CAbbr source, ref ADRSS716.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new ADRSS716.CAbbr();
            }

            ADRSS716.CAbbr destItem = dest;

            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //--ReferLicence-----------------
            destItem.ReferLicence = new ADRSSPARAM716.CReferLicence();
            // UseReferLicence is set to "Level" whatever the source says; of the licence values,
            // only ReferPossibleLevel comes from the source.
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";  //デバイス経由の参照グループ番号は"0"で登録する
            //-SendConfiguration-------------
            ADRSSPARAM716.CSendConfiguration _SendConfiguration = destItem.SendConfiguration;
            _SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //--NotificationMode-------------
            ADRSSPARAM716.CNotificationMode _Notification = _SendConfiguration.NotificationMode;
            _Notification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _Notification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //--EmailInfo--------------------
            ADRSSPARAM716.CEmailInfo _EmailInfo = _SendConfiguration.EmailInfo;
            _EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            _SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            //--AddressInfo------------------
            ADRSSPARAM716.CAddressInfo _Info = _SendConfiguration.AddressInfo;
            _Info.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _Info.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //---FtpServerMode----------------
            ADRSSPARAM716.CFtpServerMode _FTP = _Info.FtpServerMode;
            _FTP.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _FTP.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _FTP.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _FTP.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _FTP.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _FTP.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _FTP.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _FTP.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //---SmbMode----------------------
            ADRSSPARAM716.CSmbMode _SMB = _Info.SmbMode;
            _SMB.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _SMB.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _SMB.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _SMB.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //---BoxMode----------------------
            ADRSSPARAM716.CBoxMode _BOX = _Info.BoxMode;
            _BOX.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _BOX.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //---FaxMode----------------------
            ADRSSPARAM716.CFaxMode _FAX = _Info.FaxMode;
            _FAX.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //---IfaxMode---------------------
            ADRSSPARAM716.CIfaxMode _IFAX = _Info.IfaxMode;
            _IFAX.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //---SipFaxMode-------------------
            ADRSSPARAM716.CSipFaxMode _SipFAX = _Info.SipFaxMode;
            _SipFAX.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //---IPAddressModeFax-------------        
            ADRSSPARAM716.CIPAddressFaxMode _IpFax = _Info.IPAddressFaxMode;
            _IpFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _IpFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //---WebDavMode-------------------
            ADRSSPARAM716.CWebDavMode _WD = _Info.WebDavMode;
            _WD.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _WD.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _WD.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _WD.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _WD.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _WD.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _WD.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            _Info.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _Info.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //--SmimeSetting-----------------
            _Info.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _Info.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _Info.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _Info.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            _Info.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            //-FaxConfiguration--------------
            ADRSSPARAM716.CFaxConfiguration _Fax = destItem.FaxConfiguration;
            //  -NetworkFaxMode--
            _Fax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //  -FaxCommonMode--
            ADRSSPARAM716.CFaxCommonMode _FaxCmn = _Fax.FaxCommonMode;
            _FaxCmn.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            //---CommLine---
            ADRSSPARAM716.CCommLine _Comml = _FaxCmn.CommLine;
            _Comml.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _Comml.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            _FaxCmn.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _FaxCmn.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _FaxCmn.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //---InOutSide---
            ADRSSPARAM716.CInOutSide _tempInOut = _FaxCmn.InOutSide;
            _tempInOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _tempInOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            _FaxCmn.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _FaxCmn.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            //  -FaxSendMode--
            ADRSSPARAM716.CFaxSendMode _FaxSnd = _Fax.FaxSendMode;
            _FaxSnd.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _FaxSnd.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _FaxSnd.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _FaxSnd.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _FaxSnd.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            ADRSSPARAM716.CTimer _Timer = _FaxSnd.Timer;
            _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            ADRSSPARAM716.CTimeAccessValue _AccessVal = _Timer.TimeAccessValue;
            _AccessVal.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _AccessVal.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            _FaxSnd.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _FaxSnd.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            //  -IfaxMode-
            ADRSSPARAM716.CCapability _Capa = _Fax.IfaxMode.Capability;
            _Capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            ADRSSPARAM716.CResolutionCapability _ResolCapa = _Capa.ResolutionCapability;
            // The V74 resolution flags are strings and the V716 ones are booleans, so each one
            // goes through ChengeBoolean; any text that it cannot parse throws at this point and
            // stops the conversion of the whole entry.
            _ResolCapa.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _ResolCapa.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _ResolCapa.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _ResolCapa.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _ResolCapa.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            ADRSSPARAM716.CPaperCapability _PaperCapa = _Capa.PaperCapability;
            _PaperCapa.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _PaperCapa.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _PaperCapa.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            ADRSSPARAM716.CCompression _Compres = _Capa.Compression;
            _Compres.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _Compres.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _Compres.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _Compres.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is mapped through the common helper rather than assigned directly,
            // because the V74 and V716 EEditFlag enums are separate types.
            destItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // 返却
            return dest;
        }

        /// <summary>
        /// Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding white
        /// space, and returns false for null. So "true" gives true, while "1" throws
        /// FormatException. The empty string is caught first because that call would also throw on
        /// it.
        /// </summary>
        static bool ChengeBoolean(string strParam)
        {
            // 文字列と判断
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// CAbbr
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換済オブジェクト</returns>
        public static ADRSS716.CAbbrCollection Convert(ADRSS74.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry regardless of send mode, so
            // the result has the same count and order as the source.
            ADRSS716.CAbbrCollection destList = new ADRSS716.CAbbrCollection();

            foreach (ADRSS74.CAbbr sourceItem in sourceList)
            {
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }

        public static ADRSS716.CAbbr Convert(ADRSS74.CAbbr source)
        {
            // Defaults are applied before the reflection copy, so values the copy writes replace
            // them and members the copy does not reach keep them.
            ADRSS716.CAbbr dest = new ADRSS716.CAbbr();

            //メンバ数が多いため、リフレクションを使う
            dest.SetDefault(true);
            object wrkObj = dest;
            // Transfer takes its target as a ref object, so dest is passed through the
            // object-typed wrkObj. The EditFlag assignment must stay after this call so the mapped
            // flag overrides whatever the copy writes to that member.
            CTransferByReflection.Transfer(source, ref wrkObj, CTransferByReflection.CopyMethod.PropToField);

            //EditFlag同じ   
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
