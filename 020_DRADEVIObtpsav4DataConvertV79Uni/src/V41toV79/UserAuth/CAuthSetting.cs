
/*
 * ConvertItem copies V41 user authentication settings into a V79 CAuthSetting group by group:
 * common mode, auth mode with its server settings and function limits, track mode, and then the
 * public user with its function limits and print and send quotas. Most values are plain
 * assignments. The text-valued limits are derived from Boolean flags in source: at server level
 * only "All" or "Off", and for the public user "All", "BlackOnly" or "Off" depending on the colour
 * and black-and-white permissions. ConvertList builds one new domain entry and is called once per
 * item when the domain list is rebuilt. Nested objects of dest are filled in place; only the
 * domain list is replaced.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter;

    /// <summary>
    /// Converts V41 user authentication settings into the V74 object, including the text-valued
    /// function limits (EnablePrint2 and the like) derived from Boolean flags.
    /// </summary>
    public class CAuthSetting
    {

        /// <summary>
        /// source and all of its nested settings must not be Nothing, as each is read without a
        /// check. When dest is Nothing a new object is created and returned through both the ByRef
        /// argument and the return value. The nested objects of dest (CommonMode, AuthMode,
        /// ServerSetting and the rest) must already exist, since they are filled here, not created.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest)
        {
            // i is used only as the index of the domain-list loop further down.
            int i = default(int);

            // A non-null dest is updated in place rather than copied, so any field this method
            // does not assign keeps the value the caller's object already had.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting();
            }


                //■共通認証

                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // These common-mode values are copied unchanged, with no mapping and no link
                    // made here between them and LimitAction.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;


                //■認証モード

                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // Auth-mode values, AuthType included, are assigned directly with no
                    // translation step, so each V79 property takes the V41 value exactly as it is.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;


                        // Server settings are written field by field into the ServerSetting object
                        // that dest already holds. The object itself is not replaced.
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                        // The domain list is always replaced by a new one, so entries already in
                        // dest are dropped; source order is kept.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // With <= and Count - 1 the loop visits indices 0 to Count-1. For example,
                        // three source domains give indices 0, 1 and 2 and three entries in the
                        // same order. An empty source list never enters the body, so dest is left
                        // with the new empty list.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each entry goes through ConvertList, so dest gets new objects rather
                            // than references to the source entries.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }


                            // All twelve Boolean limits are copied first. Text limits are then
                            // derived from five of them: copy, scan, print send, fax send and
                            // print. Box, USB, address input, auth device, mobile print and web
                            // browser get no text value in this method.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;

                            // At server level each text limit only takes "All" or "Off", following
                            // its Boolean flag; "BlackOnly" is never produced here.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }

                            // At server level scan follows IsEnableScan alone. ColorSend is not
                            // consulted here, unlike in the public-user branch below.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }

                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }

                            // Fax send at server level likewise ignores any colour setting.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }

                            // For example, IsEnablePrint False with IsEnablePrintSend True gives
                            // EnablePrint2 "Off" and EnablePrintSend2 "All", because each text
                            // value depends only on its own flag.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint == true)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }





                //■トラックモード

                    dest.TrackMode.TrackType = source.TrackMode.TrackType;


                //■公開ユーザー設定

                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // Identity fields, including the password and the OverWritePassword flag, are
                    // copied as stored. No decision about the password is taken here.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    // TargetTrackType, TrackID and TrackName are copied independently of the
                    // TrackMode.TrackType set above. No consistency check is made between them.
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;


                        // These are the same twelve Boolean flags as at server level, listed in a
                        // different order. The order has no effect, since each one is a plain
                        // assignment.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice; //Add v259
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint; //Add v259
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead; //Add v259
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser; //Add v259

                        //印刷
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint == true)
                        {
                            // When printing is allowed, colour permission gives "All" and
                            // black-and-white permission gives "BlackOnly"; if neither is allowed,
                            // EnablePrint2 is not assigned and keeps whatever dest already held.
                            // The same rule applies to EnablePrintSend2 and EnableCopy2 below.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // ColorPrint is tested before BwPrint, so a user allowed both
                                // colour and black-and-white printing gets "All".
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                // For example, IsEnablePrint True, ColorPrint.IsPrint False and
                                // BwPrint.IsPrint True give "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // "Off" is set whenever IsEnablePrint is False, whatever the
                            // ColorPrint and BwPrint flags hold.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }

                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend == true)
                        {
                            // Print send is decided by the print permissions, ColorPrint and
                            // BwPrint, not by ColorSend.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // The same ColorPrint-first order as for print applies here, so a
                                // user with both permissions gets "All" for print send too.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }

                        //スキャン
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan == true)
                        {
                            // Scan and fax always get a value: "All" when ColorSend allows colour,
                            // otherwise "BlackOnly", with no check of a black-and-white flag.
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                // For example, IsEnableScan True with ColorSend.IsSend False gives
                                // "BlackOnly", not "Off". A scan-enabled user is never left
                                // without a value.
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // Scan is "Off" only through IsEnableScan; ColorSend alone cannot
                            // switch it off.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        //コピー
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy == true)
                        {
                            // Example: IsEnableCopy True, ColorPrint.IsPrint False and
                            // BwPrint.IsPrint True give EnableCopy2 = "BlackOnly"; IsEnableCopy
                            // False gives "Off" whatever the colour flags say.
                            if (source.PublicUserSetting.ColorPrint.IsPrint == true)
                            {
                                // Copy is decided by the print permissions, like print and print
                                // send, and not by ColorSend.
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        //ファックス
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend == true)
                        {
                            // Fax uses the same ColorSend test as scan. Given one source,
                            // EnableScan2 and EnableFaxSend2 can therefore differ only through
                            // IsEnableScan and IsEnableFaxSend.
                            if (source.PublicUserSetting.ColorSend.IsSend == true)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }


                    // The text limits above read only from source, so copying these print and send
                    // settings afterwards does not change them.

                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // The total print quota and its switch are copied unchanged; no range
                        // check is made on Limit.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;



                        // BwPrint.IsPrint copied here is the same flag that chose "BlackOnly" for
                        // print, print send and copy above. The two values stay in agreement
                        // because both come from source.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;



                        // ColorPrint.IsPrint is the flag that chose "All" for print, print send
                        // and copy. Its limit and switch are copied alongside it without change.
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;



                        // Only IsSend is copied for ColorSend. It is the flag that chose between
                        // "All" and "BlackOnly" for scan and fax.
                        dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;





            // dest is returned whether it was passed in or created above, so the return value and
            // the ref argument always refer to the same object.
            return dest;

        }

        /// <summary>
        /// Copies one Active Directory domain entry into a new V74 object, keeping its Index and
        /// Entry values unchanged.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A fresh instance is made on each call. No defaults are set before the three fields
            // are copied, so any other properties keep whatever the constructor gives them.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo newItem = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();

            // Index is copied rather than renumbered. If the source Index values do not match list
            // positions, the converted entries keep the same mismatch.
            newItem.Index = source.Index;
            newItem.Entry = source.Entry;
            // Each entry's ActiveDirectoryDomain is a separate value from the server-level
            // ActiveDirectoryDomain and DefaultActiveDirectoryDomain copied earlier. The two are
            // not compared.
            newItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain;

            // The caller appends the returned item itself; ConvertList does not touch any list.
            return newItem;

        }


    }
}
