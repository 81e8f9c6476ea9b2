

/*
 * Converts track accounts held in the V345 user-auth objects into the V711 ones. CreateCollection
 * converts every source into a new V711 entry, and MoveCollection overwrites chosen existing slots
 * from a start index in source order; both go through ConvertItem. ConvertItem rebuilds the track
 * setting through ConvertTrackSetting, rebuilds each counter list through ConvertTypeCounter and
 * ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. IsMonochrome is passed
 * down unchanged and only decides how ConvertTrackSetting fills the function limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.UserAuth
{
    using OldUserAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth;
    using OldParameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter;
    using OldCommon = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.Common;

    /// <summary>
    /// Converts track accounts from the V345 data objects to the V711 ones. Settings and counters
    /// are copied field by field, and the colour and black-and-white print and send rights are
    /// mapped to per-function limits.
    /// </summary>
    public class CTrack
    {

        /// <summary>
        /// CollectionÃ±ÂÄÃ£ÂóÂCopy
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CTrackInfoCollection CreateCollection(OldUserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            CTrackInfoCollection destList = new CTrackInfoCollection();

            foreach (OldUserAuth.CTrackInfo item in sourceList)
            {
                // A null dest makes ConvertItem build a fresh object for each entry. A null entry
                // in sourceList comes back as null and is still added, so destList gets one entry
                // per source, in the same order.
                destList.Add(ConvertItem(item, null, IsMonochrome));
            }

            return destList;
        }
        /// <summary>
        /// CollectionÃ±ÂÄÃ£ÂóÂMove
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(OldUserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            int i = default(int);
            // The number of slots written so far, which is also the index in moveIdx of the next
            // slot to fill and the value returned.
            int intMoveCnt = 0;
            // The number of target indexes collected into moveIdx.
            int setIdx = 0;
            // Stays null until the first target is found. It is only read when setIdx is above 0.
            int[] moveIdx = null;
                // Nothing is written and 0 is returned when intStartIndex is past the last
                // index.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                            // Only slots flagged Registered or Modified become targets, in
                            // ascending index order. For example, with start 1 and flags
                            // Registered, Modified, Deleted, Registered at indexes 0 to 3, moveIdx
                            // becomes [1, 3].
                            switch (destList[i].EditFlag)
                            {
                                case CEnumDefine.EEditFlag.Registered:
                                case CEnumDefine.EEditFlag.Modified:
                                    // Array.Resize on a null array creates one of the requested
                                    // length. Each hit grows the array by exactly one element.
                                    System.Array.Resize(ref moveIdx, setIdx + 1);
                                    moveIdx[setIdx] = i;
                                    setIdx += 1;
                                break;
                            }
                    }
                    if (setIdx > 0)
                    {
                        foreach (OldUserAuth.CTrackInfo item in sourceList)
                        {
                            // Sources flagged Registered, Appended or Modified are paired with the
                            // targets in order, so the first such source goes to moveIdx[0].
                            // Sources with other flags are skipped without using a target. Reading
                            // item.EditFlag here means a null source entry throws.
                            switch (item.EditFlag)
                            {
                                case OldCommon.CEnumDefine.EEditFlag.Registered:
                                case OldCommon.CEnumDefine.EEditFlag.Appended:
                                case OldCommon.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, not the foreach. Once
                                    // every target is filled, the remaining sources are still
                                    // walked but nothing more is written.
                                    if (intMoveCnt >= setIdx) break;
                                    // ConvertItem receives the slot's existing object and fills it
                                    // in place, so its return value is not needed and the slot
                                    // keeps the same reference.
                                    ConvertItem(item, destList[moveIdx[intMoveCnt]], IsMonochrome);
                                    intMoveCnt += 1;
                                break;
                            }
                        }
                    }
                }
            // For example, with moveIdx [1, 3] and three qualifying sources, the first two
            // overwrite slots 1 and 3, the third writes nothing, and 2 is returned.
            return intMoveCnt;
        }

        /// <summary>
        /// ·Ä¨Ã°Ï°áÔáÏ°¿Copy
        /// </summary>
        /// <returns>ÒàçÚÆÃ«ØÑÕ¯Ä°üÃÜÄéëôñõÂÈÂÙæÂãÀÂÅÂåü¯ÙùÂÆñ³ÃàÂçÓº±ÄûÄÂÔúµªùßò«ÂüÔúµªã¤µ©çÓÆÂÙÃÂëÂèÃ</returns>
        /// <remarks></remarks>
        public static CTrackInfo ConvertItem(OldUserAuth.CTrackInfo source, CTrackInfo dest, bool IsMonochrome)
        {
            // A null source gives null back and leaves any supplied dest untouched.
            if (source == null)
            {
                return null;
            }
            // When MoveCollection passes an existing object, it is reused and its fields below are
            // overwritten.
            if (dest == null)
            {
                dest = new CTrackInfo();
            }


                // The ref variable starts null each time, so ConvertTrackSetting always builds a
                // new setting object. Any TrackSetting a reused dest held is replaced, not
                // updated.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
                // When source has no counter, dest.TrackCounter is not assigned. A reused dest
                // then keeps its previous counters, and a new dest keeps whatever its constructor
                // gave it.
                if (source.TrackCounter != null)
                {
                    // The counter object and all five of its lists are built new, so no old
                    // counter entry survives on a reused dest.
                    dest.TrackCounter = new CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int intIndex = 0;
                        //--- Total
                        dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each list is walked from 0 to Count - 1, so an empty source list gives
                        // an empty destination list. A null source list throws when its Count is
                        // read.
                        for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                        {
                            // A fresh null ref on each pass makes ConvertTypeCounter create a
                            // separate counter object for every element.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
                        }

                        //--- Copy
                        dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
                        }

                        //--- Print
                        dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
                        }

                        //--- ScanFax
                        dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
                        }

                        //--- Output Size
                        dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter in the same way, one new
                        // object per element.
                        for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
                        }
                }

                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                // The counter-clear request is copied as a plain value, after the edit flag has
                // been mapped.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// ·Ä¨Ã°Ï°óæð³¤çòáÔáÏ°¿Copy
        /// </summary>
        /// <returns>ÒàçÚÆÃ«ØÑÕ¯Ä°üÃÜÄéëôñõÂÈÂÙæÂãÀÂÅÂåü¯ÙùÂÆñ³ÃàÂçÓº±ÄûÄÂÔúµªùßò«ÂüÔúµªã¤µ©çÓÆÂÙÃÂëÂèÃ</returns>
        /// <remarks></remarks>
        public static CTrackSetting ConvertTrackSetting(OldParameter.CTrackSetting source, ref CTrackSetting dest, bool IsMonochrome)
        {
            // Unlike ConvertItem, there is no null check on source here, so a null TrackSetting in
            // the source account throws on the first field read.
            if (dest == null)
            {
                dest = new CTrackSetting();
            }

                // Identity, name, info text and password settings are copied unchanged, including
                // the password itself.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                //Limit
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    // The nested objects such as TotalPrint, BwPrint and FunctionLimit are written
                    // into but never created. They must already exist on dest, which for a new
                    // setting depends on its constructor.
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                //--- Print
                //BW
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    // Both print flags copied here are read again below to choose the function
                    // limits.
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;

                //Color
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;

                //--- Send
                //Color
                    dest.ColorSend.IsSend = source.ColorSend.IsSend;

                //--- BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    // All four BoxNumberLimit fields are copied individually, with no check that
                    // they agree with each other.
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

                //--- Function
                    // On a colour device, copy, scan and print rights follow the two print flags:
                    // colour allowed gives "All" whether or not black-and-white is allowed,
                    // black-and-white alone gives "BlackOnly", and neither gives "Off". On a
                    // monochrome device copy, print and print-send are always "All".
                    if (!IsMonochrome)
                    {
                        // Copy, Print, Scan(Fax to PC), Fax send, PrintSend
                        if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                        {
                            //(A)ÙæÂãÀÂùßÁ¿¹éÙù¹ÂÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            dest.FunctionLimit.EnableCopy2 = "All";

                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";

                        }
                        else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                        {
                            //(B)ÙæÂãÀÂùßÁ¿¹éÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÙù¹ÂÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";

                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";

                        }
                        else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                        {
                            //(C)ÙæÂãÀÂùßÁ¿¹éÙù¹ÂÚ©ã¤µâÅÂÙæÂãÀÂÉâãÊùßÁ¿¹éÚ©ã¤µâÆøÑÉÂüãðÇÂÆØÂÆÂëÂª³ÙùÂüÊ¥Âñú
                            dest.FunctionLimit.EnableCopy2 = "All";

                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";

                        }
                        else
                        {
                            // This branch is reached only when neither print flag is true. For
                            // example, ColorPrint false and BwPrint false give "Off" for copy,
                            // scan and print.
                            dest.FunctionLimit.EnableCopy2 = "Off";

                            dest.FunctionLimit.EnableScan2 = "Off";
                            dest.FunctionLimit.EnablePrint2 = "Off";

                        }

                        //Fax, PC
                        if (source.ColorSend.IsSend == true)
                        {
                            // Fax send and print-send follow ColorSend alone: true gives "All" and
                            // false gives "BlackOnly", so they are never "Off". BwPrint and
                            // ColorPrint do not affect them.
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }


                    }
                    else
                    {
                        //------------ MONO
                        dest.FunctionLimit.EnableCopy2 = "All";
                        // These three values ignore every source flag on the monochrome path.
                        dest.FunctionLimit.EnablePrint2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";

                        //Fax, PC
                        if (source.ColorSend.IsSend == true)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                            // On the monochrome path, scan follows ColorSend together with fax
                            // send, whereas on the colour path scan follows the print flags. For
                            // example, with ColorSend false, fax send and scan are "BlackOnly"
                            // while copy, print and print-send stay "All".
                            dest.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        }

                    }

                //--- Copy
                    // Custom copy and scan patterns are always turned off, because the old model
                    // carries nothing to fill them from.
                    dest.CopyCustomPattern.IsEnable = false;

                //--- Scan
                    dest.ScanCustomPattern.IsEnable = false;


            // The returned object is the same one now held by the caller's dest reference.
            return dest;

        }
        /// <summary>
        /// Copies a counter's type and count onto dest, creating dest first when it is null. As
        /// with the other converters, a null source throws on the first read.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(OldParameter.CTypeCounter source, ref CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            //--- Convert
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// ³ëÂëãõàÒÞÙáÕãõàÒÙæÂãÀ
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static CSizeCounter ConvertSizeCounter(OldParameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // A null dest is replaced by a new size counter, and the caller's ref variable then
            // points to that new object.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            //--- Convert
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
