/*
 * Converts address-book entries from the DataObjectV345 model to the DataObjectV711 model in three
 * ways. CreateCollection builds a new list through ConvertItem and drops entries whose send mode
 * IsEnableSendMode rejects. MoveCollection instead writes converted entries over existing target
 * entries marked Registered or Deleted. Convert copies every entry by reflection, with no
 * send-mode filter. ConvertItem is the field-by-field mapping shared by the first two paths, and
 * every path finishes by mapping EditFlag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using v4DataObject = DRADEVIO.bt.psa.v4.DataObjectV711;
using v345dataObject = DRADEVIO.bt.psa.v4.DataObjectV345;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Entries keep their source order, minus those filtered out, so positions in the result
        /// need not match positions in sourceList. For example, three sources where the second has
        /// send mode Ifax give a two-entry list. An empty source yields an empty collection.
        /// </summary>
        public static v4DataObject.Device.Address.CAbbrCollection CreateCollection(v345dataObject.Device.Address.CAbbrCollection sourceList)
        {
            var destList = new v4DataObject.Device.Address.CAbbrCollection();
            foreach(v345dataObject.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass, so ConvertItem creates a fresh object for
                // each entry rather than overwriting the previous one.
                v4DataObject.Device.Address.CAbbr dest = null;
                if(IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Updates destList in place rather than replacing it. Converted source entries are
        /// written, in order, into target entries from intStartIndex onward whose EditFlag is
        /// Registered or Deleted, and the number written is returned. Example: targets at indexes 1
        /// and 3 qualify and three sources qualify, so the first source goes to index 1, the second
        /// to index 3, the third is dropped, and 2 is returned.
        /// </summary>
        public static int MoveCollection(v345dataObject.Device.Address.CAbbrCollection sourceList, ref v4DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the target indexes that may be overwritten. It grows by one slot per hit
            // through Array.Resize, which also creates the array from null on the first hit.
            int[] intChangeIndexs = null;
            int intRecordCount = 0;
            int intSetCount = 0;
            // Nothing is done when the start index is past the last entry; with Count 5, a start
            // index of 4 proceeds and 5 returns 0.
            if (intStartIndex <= ((System.Collections.CollectionBase)destList).Count - 1)
            {
                for (int i = intStartIndex; i <= ((System.Collections.CollectionBase)destList).Count - 1; i++)
                {
                    // Only Registered and Deleted targets are reusable; entries with any other
                    // flag are left untouched and are never written.
                    var eEditFlagTemp = destList[i].EditFlag;
                    if (eEditFlagTemp == v4DataObject.Device.Common.CEnumDefine.EEditFlag.Registered || eEditFlagTemp == v4DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        System.Array.Resize(ref intChangeIndexs, (intRecordCount + 1));
                        intChangeIndexs[intRecordCount] = i;
                        intRecordCount += 1;
                    }
                }

                // With no reusable target the source list is not read at all, and 0 is returned.
                if (intRecordCount > 0)
                {
                    foreach (v345dataObject.Device.Address.CAbbr source in (System.Collections.CollectionBase)sourceList)
                    {
                        var eEditFlagTemp = source.EditFlag;
                        // On the source side Appended entries are taken as well, in addition to
                        // the two flags that qualify a target.
                        if (eEditFlagTemp == v345dataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                            || eEditFlagTemp == v345dataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                            || eEditFlagTemp == v345dataObject.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // Every qualifying source entry consumes the next target position. If
                            // there are more of them than targets, the extra entries are not
                            // written.
                            if (intSetCount < intRecordCount && IsEnableSendMode(source))
                            {
                                // A source rejected by IsEnableSendMode does not advance
                                // intSetCount, so it uses up no target. destTemp refers to the
                                // existing target object, so ConvertItem fills it in place and the
                                // list needs no reassignment.
                                var destTemp = destList[intChangeIndexs[intSetCount]];
                                ConvertItem(source, ref destTemp);
                                intSetCount += 1;
                            }
                        }
                    }
                }
            }
            return intSetCount;
        }

        /// <summary>
        /// Decides from the entry's own WhatIsMySendMode result. None, IPAddressFax and Ifax are
        /// rejected, and any other value falls to the default branch and is accepted.
        /// </summary>
        private static Boolean IsEnableSendMode(v345dataObject.Device.Address.CAbbr source)
        {
            v345dataObject.Device.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            switch (sendModeType)
            {
                case v345dataObject.Device.Common.CEnumDefine.SendModeType.None:
                case v345dataObject.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
                case v345dataObject.Device.Common.CEnumDefine.SendModeType.Ifax:
                    return false ;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Copies an entry field by field into dest, creating dest when it is null, and returns the
        /// same object it leaves in dest, so callers may use either. Apart from ReferLicence, which
        /// is replaced, every nested setting is written into a sub-object dest already holds, so
        /// those sub-objects must exist. Source sub-objects are read without null checks.
        /// </summary>
        public static v4DataObject.Device.Address.CAbbr ConvertItem(v345dataObject.Device.Address.CAbbr source, ref v4DataObject.Device.Address.CAbbr dest)
        {
            if(dest == null) dest = new v4DataObject.Device.Address.CAbbr();
            v4DataObject.Device.Address.CAbbr Current = dest as v4DataObject.Device.Address.CAbbr;
            Current.AbbrNo = source.AbbrNo;
            Current.Name = source.Name;
            Current.SearchKey = source.SearchKey;
            Current.IsWellUse = source.IsWellUse;
            Current.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is rebuilt rather than copied. The mode is fixed to "Level" and the
            // group number to "0", and only ReferPossibleLevel comes from the source.
            Current.ReferLicence = new v4DataObject.Device.Address.Parameter.CReferLicence();
            Current.ReferLicence.UseReferLicence = "Level";//v3.2のreferLicence（参照グループなし）変換用
            Current.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Current.ReferLicence.ReferGroupNo = "0";

            // destSendConfiguration and the similar locals below are aliases of sub-objects inside
            // Current, so assigning their properties changes Current directly.
            var destSendConfiguration = Current.SendConfiguration;
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            var destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            var destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            var destAddressInfo = destSendConfiguration.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            var destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            var destSmimeSetting = destAddressInfo.SmimeSetting;
            destSmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destSmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destSmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destSmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // The fax configuration follows the same pattern: each value is copied into the
            // matching sub-object that Current already holds, and no sub-object is replaced.
            var destFaxConfiguration = Current.FaxConfiguration;
            var destNetworkFaxMode = destFaxConfiguration.NetworkFaxMode;

            destNetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            var destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            var destCommLine2 = destFaxCommonMode.CommLine;
            destCommLine2.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine2.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            var destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            var destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            var destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            var destTimeAccessValue2 = destTimer.TimeAccessValue;
            destTimeAccessValue2.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue2.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            var destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            var destResolutionCapability = destCapability.ResolutionCapability;
            // The source stores these resolution flags as strings, so each one goes through
            // ChengeBoolean. A string it cannot read makes the whole item conversion throw,
            // leaving dest partly filled.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            var destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            var destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set last. In MoveCollection this replaces the Registered or Deleted flag
            // of the reused target with the mapped source flag.
            Current.EditFlag = V345toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Maps an empty string to false and passes anything else to Convert.ToBoolean. That call
        /// accepts "True" or "False" in any letter case with surrounding white space, returns false
        /// for null, and throws FormatException for any other text.
        /// </summary>
        private static Boolean ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// アドレス帳の複写処理です。
        /// </summary>
        /// <param name="sourceList">変換前のアドレス一覧を表すオブジェクトを指定します。</param>
        /// <returns>変換後のアドレス一覧を表すオブジェクトを戻します。</returns>
        public static v4DataObject.Device.Address.CAbbrCollection Convert(v345dataObject.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry whatever its send mode, and it
            // uses reflection rather than ConvertItem.
            v4DataObject.Device.Address.CAbbrCollection destList = new v4DataObject.Device.Address.CAbbrCollection();
            foreach(v345dataObject.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// アドレス帳の設定値を複写する場合に使用します。
        /// </summary>
        /// <param name="source">変換前のオブジェクトを指定してください。</param>
        /// <returns>変換後のアドレス帳を表すオブジェクトを戻します。</returns>
        public static v4DataObject.Device.Address.CAbbr Convert(v345dataObject.Device.Address.CAbbr source)
        {
            v4DataObject.Device.Address.CAbbr dest = new v4DataObject.Device.Address.CAbbr();
            // SetDefault(true) runs first, so fields the transfer does not reach keep the values
            // it sets.
            dest.SetDefault(true);
            Object objDestCurrent = dest;
            // Transfer takes an Object by ref, hence the objDestCurrent local. The method goes on
            // using and returning dest, the instance created above.
            CTransferByReflection.Transfer(source, ref objDestCurrent, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is assigned after the transfer, so the mapped value overrides whatever the
            // reflective copy put there.
            dest.EditFlag = V345toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
