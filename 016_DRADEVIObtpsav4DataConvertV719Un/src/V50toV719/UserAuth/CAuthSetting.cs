// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

    //
    // * @brief 機能設定認証設定を変換
    // * @note
    public class CAuthSetting
    {

        /// <summary>
        /// 機能設定認証設定を取得
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先認証設定 </returns>
        /// <remarks>
        /// BDから機能設定認証設定を取得します
        /// </remarks>
        /// <history>
        /// 2019/11/20
        /// </history>
        public static DataObjectV719.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV50.Device.UserAuth.CAuthSetting source, ref DataObjectV719.Device.UserAuth.CAuthSetting dest)
        {

            // i is declared at method scope but is used only as the index of the domain list loop
            // further down; nothing else reads it.
            int i = 0;

            // dest is ByRef, so an object created here also replaces the caller's Nothing, and
            // that same object is returned.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.UserAuth.CAuthSetting();
            }

            // source and every nested object read below must be non-null. dest must already hold
            // CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting
            // with their parts, because nothing here creates them.

                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    // The CommonMode values are assigned directly, with no mapping such as
                    // CCommon.GetEditFlag, so each V50 property type must be assignable to its
                    // V719 counterpart as it stands.
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                    // AuthType and the other AuthMode values are copied one for one. They are not
                    // translated, so any value V50 holds arrives in V719 unchanged, even one that
                    // V719 might read differently.
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // These ServerSetting scalars are copied before the domain list is rebuilt.
                    // DefaultActiveDirectoryDomain is taken from the source as it is and is never
                    // checked against the entries that the list loop adds.
                    dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                    dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                    dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                    dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                    // AuthenticationWithPassword is copied unchanged, like the domain fields
                    // around it.
                    dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                    dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;

                    // The list is replaced, not merged, so entries already in dest are dropped. An
                    // empty source list yields an empty list, and order follows the source.
                    dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                    // The loop runs from 0 to Count - 1 inclusive. With Count 3 it visits i = 0, 1
                    // and 2. With Count 0 the upper bound is -1, so the body never runs and the
                    // freshly created list stays empty.
                    for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                    {
                        // Each source element goes through ConvertList, so the dest list holds new
                        // V719 objects, not the V50 instances. A null element would throw
                        // NullReferenceException inside ConvertList, and the entries added before
                        // it would stay in the list.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                    }

                        // For the server-side FunctionLimit every flag is copied field for field.
                        // Unlike the public-user block below, nothing here is derived from print
                        // or send settings.
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb;
                        // EnableAddressManualInput has no "Is" prefix, unlike its neighbours. Its
                        // value is copied unchanged whatever its type.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead;
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser;
                        // The V50 server-side FunctionLimit already carries EnableCopy2,
                        // EnableScan2, EnablePrintSend2, EnableFaxSend2 and EnablePrint2, so they
                        // are copied directly here. Only the public-user versions of these values
                        // have to be worked out from other flags.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2;
                        // On the server side these properties are named EnableFileUpload and
                        // EnableFileDownload. The public-user block uses IsEnableFileUpload and
                        // IsEnableFileDownload, so a rename in one model does not carry over to
                        // the other.
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload;
                        dest.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload;
                // Only TrackType is carried over from TrackMode.
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                    // The PublicUserSetting scalars are copied one for one, in no order that
                    // matters, since none of them is read back within this method.
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // OverWritePassword and Password are carried over together, so V719 receives
                    // the same overwrite flag alongside the password value.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The password value is copied unchanged. It is not transformed or cleared at
                    // this point.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;
                    dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID;

                        // Only Limit and IsLimitOn are taken from TotalPrint. It has no IsPrint
                        // copy, unlike BwPrint and ColorPrint.
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                        // BwPrint.IsPrint is copied here and is also read later as the fallback in
                        // the print, print-send and copy derivations.
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                        // ColorPrint.IsPrint decides "All" in the print, print-send and copy
                        // derivations, so the copy here and the derived strings below always come
                        // from the same source value.
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // ColorSend carries only IsSend. That single flag is what picks between "All"
                    // and "BlackOnly" for scan and fax send further down.
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                        // Only the boolean Is* flags are copied for the public user. The string *2
                        // values of this FunctionLimit are filled in below from these flags
                        // combined with the print and send settings.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;
                        dest.PublicUserSetting.FunctionLimit.EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput;
                        dest.PublicUserSetting.FunctionLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb;
                        dest.PublicUserSetting.FunctionLimit.IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice;
                        dest.PublicUserSetting.FunctionLimit.IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint;
                        dest.PublicUserSetting.FunctionLimit.IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead;
                        dest.PublicUserSetting.FunctionLimit.IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser;

                        // The file upload and download flags are copied directly and take no part
                        // in the derived *2 values.
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload;


                        // v50にはEnablePrint2等の項目はないため、複合機設定からの流れを追う
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                        {

                            // If colour print is allowed the value is "All"; otherwise, if
                            // black-and-white print is allowed, it is "BlackOnly". If neither is
                            // allowed, EnablePrint2 is not assigned and keeps whatever dest
                            // already held. Example: IsEnablePrint True, ColorPrint.IsPrint False
                            // and BwPrint.IsPrint True give "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                // Colour permission comes first, so when both ColorPrint.IsPrint
                                // and BwPrint.IsPrint are True the result is "All", not
                                // "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // This branch is reached only when colour print is False and
                                // black-and-white print is True.
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // "Off" depends only on IsEnablePrint being False. For example,
                            // IsEnablePrint False with ColorPrint.IsPrint True still gives "Off".
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }

                        // Print-send uses the same colour rule as print, also read from ColorPrint
                        // and BwPrint, so it too stays unassigned when both print flags are False.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                        {

                            // The colour test reads ColorPrint, not ColorSend, even though this is
                            // the print-send value. Print-send therefore follows print
                            // permissions, not send permissions.
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                // Example: IsEnablePrintSend True and ColorPrint.IsPrint True give
                                // "All", whatever BwPrint.IsPrint holds.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // This value is reached only when IsEnablePrintSend is True,
                                // ColorPrint.IsPrint is False and BwPrint.IsPrint is True.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // IsEnablePrintSend False gives "Off" regardless of either print flag.
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }


                        // Scan and fax send depend on ColorSend.IsSend rather than the print
                        // flags, and they are always assigned. When the function is on and colour
                        // send is off, the result is "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                        {
                            // Example: IsEnableScan True with ColorSend.IsSend True gives "All".
                            // With IsSend False it falls to the else branch and gives "BlackOnly".
                            if (source.PublicUserSetting.ColorSend.IsSend)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                // Scan has no black-and-white flag of its own to test, so any
                                // enabled scan without colour send becomes "BlackOnly".
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // IsEnableScan False gives "Off" whatever ColorSend.IsSend holds.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }

                        // Copy follows the print rule. With IsEnableCopy True and both print flags
                        // False, EnableCopy2 is left as it was.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                        {
                            // Copy reads the print flags, so a user who may print only in black
                            // and white also gets "BlackOnly" for copy.
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                // Example: IsEnableCopy True and ColorPrint.IsPrint True give
                                // "All".
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // This value is reached only when IsEnableCopy is True,
                                // ColorPrint.IsPrint is False and BwPrint.IsPrint is True.
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // IsEnableCopy False gives "Off" regardless of either print flag.
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Fax send follows the same rule as scan and also reads ColorSend.IsSend.
                        // Example: IsEnableFaxSend True with IsSend False gives "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                        {
                            if (source.PublicUserSetting.ColorSend.IsSend)
                            {
                                // Colour send permitted together with fax send enabled gives
                                // "All".
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                // An enabled fax send without colour send always gets "BlackOnly",
                                // with no further flag checked.
                                dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // IsEnableFaxSend False gives "Off".
                            dest.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off";
                        }





            // The return value is the same reference now held in dest. A caller that passed a
            // non-null object gets it back updated in place, and one that passed null gets the new
            // object in both places.
            return dest;
        }

        /// <summary>
        /// Each call builds a new v74 entry, copying Index, Entry and the domain name unchanged.
        /// </summary>
        public static DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // source is dereferenced with no null check, so a null entry throws
            // NullReferenceException. The three values are assigned through an object initializer,
            // with nothing else set on the new entry.
            return new DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() { Index = source.Index, Entry = source.Entry, ActiveDirectoryDomain = source.ActiveDirectoryDomain };
        }

    }
}
