
/*
 * Copies a V345 user-authentication setting into a V711 one, field by field. ConvertItem writes
 * into the nested setting objects of the destination in place, creating only the top-level object
 * when the caller passes Nothing. It turns the old boolean function-enable flags into the new
 * string-valued limits ("All", "BlackOnly", "Off"). Server-side limits use only "All" or "Off".
 * The public user's limits also look at its colour and black-and-white print flags and its
 * colour-send flag. ConvertList makes one fresh V711 domain-info entry per source entry while
 * ConvertItem rebuilds the domain list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.UserAuth
{


    /// <summary>
    /// Converts user-authentication settings: common limits, authentication mode and server, track
    /// mode, and the public user's limits.
    /// </summary>
    public class CAuthSetting
    {

#region  Methods 

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Dest</param>
        /// <returns>CAuthSetting</returns>
        /// <remarks>CAuthSetting</remarks>
        public static DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV345.Device.UserAuth.CAuthSetting source, ref DataObjectV711.Device.UserAuth.CAuthSetting dest)
        {

            // Loop index for the domain-list copy below. It is declared up front and only used
            // there.
            int i = 0;

            // dest is ByRef, so a newly created object also reaches the caller's variable.
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.CAuthSetting();
            }

                // Common Mode
                    // The nested setting objects are written in place, so each must already exist
                    // on dest.
                    dest.CommonMode.LimitAction = source.CommonMode.LimitAction;
                    dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn;
                    dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn;

                // Auth Mode
                    dest.AuthMode.AuthType = source.AuthMode.AuthType;
                    // Authentication type and the list, public-user and box-admin switches are
                    // copied one to one, with no check or mapping of their values.
                    dest.AuthMode.IsListOn = source.AuthMode.IsListOn;
                    dest.AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser;
                    dest.AuthMode.IsPublicUser = source.AuthMode.IsPublicUser;
                    dest.AuthMode.IsBoxAdmin = source.AuthMode.IsBoxAdmin;

                    // Server Setting
                        dest.AuthMode.ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType;
                        // Domain, tree and context names are copied as stored. Empty or Nothing
                        // values pass through unchanged.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain;
                        dest.AuthMode.ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain;
                        dest.AuthMode.ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree;
                        dest.AuthMode.ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext;
                        dest.AuthMode.ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword;
                        dest.AuthMode.ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain;
                        // The domain list is always replaced by a new list, so entries from a
                        // reused dest are dropped. Source order is kept. The source list must not
                        // be Nothing, since its Count is read.
                        dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList();
                        // The bound is Count - 1 with <=, so an empty source list runs zero times
                        // and leaves an empty list on dest. Example: Count 3 visits i = 0, 1, 2.
                        for (i = 0; i <= source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1; i++)
                        {
                            // Each entry goes through ConvertList, which builds a new object, so
                            // dest shares no domain-info object with source. A Nothing entry would
                            // fail there, because its fields are read.
                            dest.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList[i]));
                        }

                        // v3.0/4.0/4.0.1/4.0.2/4.0.5 convert: CFunctionLimit

                            // The boolean flags are copied unchanged next to the string-valued
                            // fields set below.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint;
                            // These flags stay on dest alongside the string fields, so both forms
                            // are present after conversion.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend;
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox;

                            //Server limit AL - 343
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy)
                            {
                                // Server limits carry no colour information, so an enabled
                                // function maps to "All" and a disabled one to "Off". "BlackOnly"
                                // never comes from here. IsEnableBox has no string counterpart.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else
                            {
                                // A disabled copy function becomes "Off", whatever the public
                                // user's print flags say. Those flags are not consulted for server
                                // limits.
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off";
                            }
                            // Each server limit depends only on its own flag. Example:
                            // IsEnableScan True gives EnableScan2 "All", even when every other
                            // flag is False.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off";
                            }
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off";
                            }
                            // The five server checks write separate fields, so their order does
                            // not change the result.
                            if (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint)
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else
                            {
                                dest.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off";
                            }

                // Track Mode
                dest.TrackMode.TrackType = source.TrackMode.TrackType;

                // Public User Setting
                    dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo;
                    // The public user's identity and track fields are copied unchanged. Nothing
                    // here checks that TrackID matches TargetTrackType.
                    dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType;
                    dest.PublicUserSetting.Address = source.PublicUserSetting.Address;
                    dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName;
                    // OverWritePassword is copied before Password, but both are plain assignments,
                    // so neither depends on the other here.
                    dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword;
                    // The public user's password is copied as stored.
                    dest.PublicUserSetting.Password = source.PublicUserSetting.Password;
                    dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType;
                    dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID;
                    dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName;

                    // Total Print
                        dest.PublicUserSetting.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit;
                        // Limit and IsLimitOn are copied separately, so a stored limit value
                        // survives even when IsLimitOn is False.
                        dest.PublicUserSetting.TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn;

                    // B/W Print
                        dest.PublicUserSetting.BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn;
                        dest.PublicUserSetting.BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint;
                        // The black-and-white and colour limits keep their own values. No total is
                        // recomputed from them.
                        dest.PublicUserSetting.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit;

                    // Color Print
                        dest.PublicUserSetting.ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn;
                        dest.PublicUserSetting.ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint;
                        dest.PublicUserSetting.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit;

                    // Color Send
                    dest.PublicUserSetting.ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend;

                    // v3.0 convert: CFunctionLimit
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint;
                        // The boolean flags are written first. The string fields below are derived
                        // from the source flags, not from these dest copies.
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan;
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy;
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend;
                        dest.PublicUserSetting.FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox;

                        // Print needs IsEnablePrint. Then ColorPrint.IsPrint gives "All", and
                        // BwPrint.IsPrint alone gives "BlackOnly". With neither set, EnablePrint2
                        // is not assigned and keeps what dest already held. Example: IsEnablePrint
                        // True, ColorPrint.IsPrint False, BwPrint.IsPrint True gives "BlackOnly".
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrint)
                        {
                            // Colour is tested before black-and-white, so when both print flags
                            // are True the result is "All", not "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // A disabled function always becomes "Off", whatever the print flags
                            // are.
                            dest.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // Print-send is decided from the print flags, not from ColorSend, with the
                        // same three outcomes as print.
                        if (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend)
                        {
                            // Example: IsEnablePrintSend True with both ColorPrint.IsPrint and
                            // BwPrint.IsPrint False writes nothing. EnablePrintSend2 keeps its
                            // prior dest value.
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                // ColorSend.IsSend is not read for print-send, so a public user
                                // who may send in colour can still get "BlackOnly" here.
                                dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off";
                        }
                        // Scan is decided from ColorSend.IsSend. When that is off the result is
                        // "BlackOnly", so this field is always assigned.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableScan)
                        {
                            // Example: IsEnableScan True and ColorSend.IsSend False gives
                            // "BlackOnly". With IsSend True it gives "All".
                            if (source.PublicUserSetting.ColorSend.IsSend)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "All";
                            }
                            else
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            // The print flags do not affect scan. Only IsEnableScan and ColorSend
                            // decide it.
                            dest.PublicUserSetting.FunctionLimit.EnableScan2 = "Off";
                        }
                        // Copy follows the print flags, the same as print, including the
                        // unassigned case when neither print flag is set.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableCopy)
                        {
                            // Example: IsEnableCopy True, ColorPrint.IsPrint False,
                            // BwPrint.IsPrint True gives EnableCopy2 "BlackOnly".
                            if (source.PublicUserSetting.ColorPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "All";
                            }
                            else if (source.PublicUserSetting.BwPrint.IsPrint)
                            {
                                dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly";
                            }
                        }
                        else
                        {
                            dest.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off";
                        }

                        // Fax send follows ColorSend like scan, and is always assigned.
                        if (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend)
                        {
                            // Example: IsEnableFaxSend True and ColorSend.IsSend True gives "All".
                            // IsEnableFaxSend False gives "Off" whatever ColorSend says.
                            if (source.PublicUserSetting.ColorSend.IsSend)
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

            // The returned object is the same one now held in the caller's ByRef variable, so
            // callers may use either.
            return dest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source</param>
        /// <returns>ActiveDirectoryDomainInfo</returns>
        /// <remarks>ActiveDirectoryDomainInfo</remarks>
        public static DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A new entry is made on every call, so repeated conversions never alias one another.
            // The source is not checked for Nothing, and its fields are read at once.
            DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest = new DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo();
                // Index and Entry are copied as they are, so each converted entry keeps the
                // numbering it had in the source list. Nothing renumbers or checks it.
                dest.Index = source.Index;
                dest.Entry = source.Entry;
                dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain;
            return dest;
        }

#endregion

    }

}
