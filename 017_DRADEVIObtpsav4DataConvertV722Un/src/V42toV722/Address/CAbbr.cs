/*
 * Maps address book entries from the V42 object model to V722. Two paths build new lists.
 * CreateCollection converts entries field by field through ConvertItem and drops entries whose
 * send mode is NotRegistered. Convert copies every entry by reflection after loading defaults.
 * MoveCollection instead writes converted source entries into existing destination entries marked
 * as modified or appended, reusing ConvertItem on those objects in place. Every path ends by
 * mapping the edit flag through Common.CCommon.GetEditFlag, and the class holds no state.
 */
using System;
using V42Address = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V42Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;
using V722Address = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using V722Common = DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V42toV722.Address
{
    /// <summary>
    /// Device:Address:Abbrの変換を行うクラスです
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// データコレクションのコンバートを行います
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V722Address.CAbbrCollection CreateCollection(V42Address.CAbbrCollection sourceList)
        {
            // The result can be shorter than sourceList: with five entries of which two are
            // NotRegistered, three are added, in source order.
            V722Address.CAbbrCollection colRet = new V722Address.CAbbrCollection();
            // A null sourceList throws NullReferenceException when enumerated; an empty one gives
            // an empty collection.
            foreach (V42Address.CAbbr source in sourceList)
            {
                // data is reset to null on each pass so ConvertItem builds a fresh object instead
                // of overwriting the previous entry.
                V722Address.CAbbr data = null;
                if (!IsEnableSendMode(source))
                    continue;
                // ConvertItem returns the object it filled, so the new entry is added directly.
                colRet.Add(ConvertItem(source, ref data));
            }
            return colRet;
        }

        /// <summary>
        /// 宛先番号をサーチしてオブジェクトを置換えます。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static Int32 MoveCollection(V42Address.CAbbrCollection sourceList,
                                                                    ref V722Address.CAbbrCollection destList,
                                                                    Int32 intStartIndex)
        {
            // arrCheckIndex collects the destination positions to be overwritten, in ascending
            // order. iCheck_Counter is its length, and iMatch_Counter counts positions already
            // filled, which is also the return value.
            int[] arrCheckIndex = null;
            int iCheck_Counter = 0;
            int iMatch_Counter = 0;
            // Nothing is moved when intStartIndex is past the last index; with four entries, a
            // start of 4 or more returns 0 and leaves destList untouched.
            if (intStartIndex <= destList.Count - 1)
            {
                // Example: flags [Registered, Modified, Registered, Appended, Modified] with
                // intStartIndex 1 mark positions 1, 3 and 4. With two usable source entries,
                // positions 1 and 3 are overwritten and 2 is returned.
                for (int iCounter1 = intStartIndex; iCounter1 <= destList.Count - 1; iCounter1++)
                {
                    // Only Modified and Appended destination entries become targets; Registered or
                    // any other flag leaves that position untouched.
                    switch (destList[iCounter1].EditFlag)
                    {
                        case V722Common.CEnumDefine.EEditFlag.Modified:  // 変更
                        case V722Common.CEnumDefine.EEditFlag.Appended:   // 追加
                        {
                            // The index array grows by one slot per match: the old array is copied
                            // into a new one of length iCheck_Counter + 1, so the copy length
                            // works out to the old length and the new last slot takes iCounter1.
                            int[] arrWork = arrCheckIndex;
                            arrCheckIndex = new int[iCheck_Counter + 1];
                            if (arrWork != null)
                                System.Array.Copy(arrWork, arrCheckIndex, Math.Min(iCheck_Counter + 1, arrWork.Length));
                            arrCheckIndex[iCheck_Counter] = iCounter1;
                            iCheck_Counter++;
                            break;
                        }
                    }
                }
                // When no destination entry is marked, the source is not read and 0 is returned.
                if (iCheck_Counter > 0)
                {
                    foreach (V42Address.CAbbr source in sourceList)
                    {
                        // Stops once every marked position has been filled; remaining source
                        // entries are ignored.
                        if (iMatch_Counter >= iCheck_Counter)
                            break;
                        switch (source.EditFlag)
                        {
                            // Registered, Modified and Appended source entries are used; entries
                            // with any other edit flag are passed over without using a slot.
                            case V42Common.CEnumDefine.EEditFlag.Registered:
                            case V42Common.CEnumDefine.EEditFlag.Modified:
                            case V42Common.CEnumDefine.EEditFlag.Appended:
                            {
                                    // This continue applies to the foreach, so an entry with
                                    // NotRegistered send mode is skipped and the same slot waits
                                    // for the next source entry.
                                    if (!IsEnableSendMode(source))
                                        continue;
                                    // workAbbr refers to the object already stored in destList, so
                                    // ConvertItem, seeing a non-null dest, writes into it in
                                    // place; destList itself is never reassigned.
                                    V722Address.CAbbr workAbbr = destList[arrCheckIndex[iMatch_Counter]];
                                    ConvertItem(source, ref workAbbr);
                                    iMatch_Counter++;
                                break;
                            }
                        }
                    }
                }
            }
            // Returns how many destination entries were overwritten, at most the number marked; a
            // smaller result means the later marked entries kept their old contents.
            return iMatch_Counter;
        }

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered, and true for every other
        /// send mode.
        /// </summary>
        private static bool IsEnableSendMode(V42Address.CAbbr source)
        {
            V42Common.CEnumDefine.SendModeType sendMode;
            sendMode = source.WhatIsMySendMode();
            if ((sendMode == V42Common.CEnumDefine.SendModeType.NotRegistered) ||
                 (sendMode == V42Common.CEnumDefine.SendModeType.NotRegistered) ||
                 (sendMode == V42Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// データのコンバートを行います
        /// </summary>
        /// <param name="source">コンバート前データ</param>
        /// <param name="dest">コンバート後データ</param>
        public static V722Address.CAbbr ConvertItem(V42Address.CAbbr source, ref V722Address.CAbbr dest)
        {

            #region Check
            // パラメータチェック
            if (dest == null)
                dest = new V722Address.CAbbr();
            #endregion

            #region データのコンバート
            // dest is created when null and handed back both through ref and as the return value.
            // When dest is given, its existing nested objects are filled in place, so
            // SendConfiguration, FaxConfiguration and their sub-objects must already be non-null
            // on it.
            V722Address.CAbbr my = dest;
            my.AbbrNo = source.AbbrNo;
            my.Name = source.Name;
            my.SearchKey = source.SearchKey;
            my.IsWellUse = source.IsWellUse;
            my.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is replaced rather than filled. Only the reference level comes from the
            // source; UseReferLicence is always set to "Level" and ReferGroupNo to "0", whatever
            // the source held.
            my.ReferLicence = new V722Address.Parameter.CReferLicence();
            my.ReferLicence.UseReferLicence = "Level";
            my.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            my.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region SendConfiguration
            {
                // The braces only limit the scope of the short local aliases; each alias points at
                // the nested object already held by my, so the assignments land in dest.
                V722Address.Parameter.CSendConfiguration mySendConfig = my.SendConfiguration;
                mySendConfig.SendGroup = source.SendConfiguration.SendGroup;
                {
                    V722Address.Parameter.CNotificationMode myNotificationMode = mySendConfig.NotificationMode;
                    myNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    myNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }
                {
                    V722Address.Parameter.CEmailInfo myEmailInfo = mySendConfig.EmailInfo;
                    myEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    myEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }
                mySendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

                V722Address.Parameter.CAddressInfo myAddressInfo = mySendConfig.AddressInfo;
                myAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                myAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                {
                    V722Address.Parameter.CFtpServerMode myFtpServerMode = myAddressInfo.FtpServerMode;
                    myFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                    myFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                    myFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                    myFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                    myFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                    myFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                    myFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                    myFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                }
                {
                    V722Address.Parameter.CSmbMode mySmbMode = myAddressInfo.SmbMode;
                    mySmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                    mySmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                    mySmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                    mySmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                }
                {
                    V722Address.Parameter.CBoxMode myBoxMode = myAddressInfo.BoxMode;
                    myBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                    myBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                }
                myAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                myAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                myAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                {
                    V722Address.Parameter.CIPAddressFaxMode myIPAddressFaxMode = myAddressInfo.IPAddressFaxMode;
                    myIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                    myIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                }
                {
                    V722Address.Parameter.CWebDavMode myWebDavMode = myAddressInfo.WebDavMode;
                    myWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                    myWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                    myWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                    myWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                    myWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                    myWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                    myWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                }
                myAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                myAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                {
                    V722Address.Parameter.CSmimeSetting mySmimeSetting = myAddressInfo.SmimeSetting;
                    mySmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    mySmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    mySmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    mySmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                }
                myAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            }
            #endregion

            #region FaxConfiguration
            {
                V722Address.Parameter.CFaxConfiguration faxConfig = my.FaxConfiguration;
                // Fax settings follow the same pattern: values are written into the nested objects
                // that dest already holds.
                faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                {
                    V722Address.Parameter.CFaxCommonMode myFaxCommonMode = faxConfig.FaxCommonMode;
                    myFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    {
                        V722Address.Parameter.CCommLine myCommLine = myFaxCommonMode.CommLine;
                        myCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        myCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    }
                    myFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    myFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    myFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    {
                        V722Address.Parameter.CInOutSide myInOutSide = myFaxCommonMode.InOutSide;
                        myInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        myInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }
                    myFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    myFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }
                {
                    V722Address.Parameter.CFaxSendMode myFaxSendMode = faxConfig.FaxSendMode;
                    myFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    myFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    myFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    myFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    myFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                    {
                        V722Address.Parameter.CTimer myTimer = myFaxSendMode.Timer;
                        myTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        {
                            V722Address.Parameter.CTimeAccessValue myTimeAccessValue = myTimer.TimeAccessValue;
                            // The timer is copied as separate hour and minute values, with no
                            // range check here.
                            myTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            myTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }
                    myFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    myFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }
                {
                    // The Internet fax capability is reached through
                    // faxConfig.IfaxMode.Capability, so IfaxMode and Capability must both exist on
                    // dest.
                    V722Address.Parameter.CCapability myCapability = faxConfig.IfaxMode.Capability;
                    myCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    {
                        V722Address.Parameter.CResolutionCapability myResolutionCapability = myCapability.ResolutionCapability;
                        // The source keeps resolution capabilities as strings; ChengeBoolean turns
                        // each into a bool, with null or empty meaning false.
                        myResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        myResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        myResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        myResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        myResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                    }
                    {
                        V722Address.Parameter.CPaperCapability myPaperCapability = myCapability.PaperCapability;
                        myPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        myPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        myPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                    }
                    {
                        V722Address.Parameter.CCompression myCompression = myCapability.Compression;
                        myCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        myCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        myCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        myCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }
            #endregion

            // 確認番号抽出フラグの変更
            my.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            #endregion

            return dest;
        }

        /// <summary>
        /// Trueデータのコンバートを行います
        /// </summary>
        /// <param name="strParam">コンバート前データ</param>
        /// <returns>コンバート後データ</returns>
        private static bool ChengeBoolean(string strParam)
        {
            if (string.IsNullOrEmpty(strParam))
            {
                return false;
            }
            // Convert.ToBoolean accepts only true or false, in any letter case and with
            // surrounding white space. A value such as "1" or "yes" throws FormatException, which
            // propagates out of ConvertItem and aborts the conversion of the whole collection.
            return System.Convert.ToBoolean(strParam);

        }
        /// <summary>
        /// データコレクションのコンバートを行います
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V722Address.CAbbrCollection Convert(V42Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry, NotRegistered ones included, so
            // the result has the same count and order as sourceList.
            V722Address.CAbbrCollection colRet = new V722Address.CAbbrCollection();
            foreach (V42Address.CAbbr source in sourceList)
            {
                colRet.Add(Convert(source));
            }
            // A null sourceList throws when enumerated; an empty one gives an empty collection.
            return colRet;
        }

        /// <summary>
        /// データのコンバートを行います
        /// </summary>
        /// <param name="source">コンバート前データ</param>
        /// <returns>コンバート後データ</returns>
        public static V722Address.CAbbr Convert(V42Address.CAbbr source)
        {
            // A fresh object is built every time, so nothing is shared with other entries or with
            // ConvertItem results.
            V722Address.CAbbr retData = new V722Address.CAbbr();

            // Defaults are loaded first, so any field the reflection copy leaves untouched keeps
            // its default value.
            retData.SetDefault(true);

            // retData is passed as an object reference for Transfer. The method returns retData,
            // so only changes made to that same instance reach the caller.
            object w = (object)retData;
            CTransferByReflection.Transfer(source, ref w, CTransferByReflection.CopyMethod.PropToField);

            // The edit flag is set after the reflection copy, so the value mapped by GetEditFlag
            // replaces whatever the copy wrote there.
            retData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retData;
        }
    }
}
