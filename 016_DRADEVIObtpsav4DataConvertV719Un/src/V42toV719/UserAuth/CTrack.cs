// Written from the V42toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.Common;

    /// <summary>
    /// CTrack converts track records from the V42 data objects to the V719 ones. Unlike CUser, it
    /// derives the color/black function-limit text from each track's own print and send permissions
    /// together with the IsMonochrome flag, not from an app option.
    /// </summary>
    public class CTrack
    {

#region Instance
#region CreateCollection
        /// <summary>
        /// Each source entry is converted in order into a new destination collection, so the result
        /// has the same count and order, and IsMonochrome is passed through to every conversion.
        /// </summary>
        public static global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection listItem = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection();
            foreach (global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo item in sourceList)
            {
                // A null dest makes ConvertItem create a new CTrackInfo for each entry. A null
                // source entry yields null, which is then passed to Add.
                listItem.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo)item, null, IsMonochrome));
            }
            return listItem;

        }
#endregion
#region MoveCollection
        /// <summary>
        /// Writes flagged source entries over destList entries from intStartIndex onward and
        /// returns how many were written. Nothing is converted when intStartIndex is past the last
        /// destList entry.
        /// </summary>
        public static int MoveCollection(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection sourceList, ref global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            // EditFlag holds the flag of the destination row currently being scanned.
            global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag EditFlag = default(global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
            int[] arrIndex = null;
            // Here the roles are the reverse of CUser.MoveCollection. intCnt counts the recorded
            // destination slots, and intArrIndex counts the source entries written, which is the
            // value returned.
            int intArrIndex = 0;
            int intCnt = 0;
            int i = default(int);
            // listItem refers to the same collection as destList, so writes through it change the
            // caller's collection. Setting it to null at the end only clears this local reference.
            global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection listItem = destList;
            //保存されているリストの件数を取得する
            if (intStartIndex <= listItem.Count - 1)
            {
                // For example, with Count 4 and intStartIndex 1, rows 1, 2 and 3 are checked.
                for (i = intStartIndex; i <= listItem.Count - 1; i++)
                {
                    EditFlag = listItem[i].EditFlag;
                    // Rows flagged Appended are recorded in ascending order. For example, if rows
                    // 1 and 3 are Appended, arrIndex becomes {1, 3} and intCnt ends at 2.
                    if (EditFlag == global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended || EditFlag == global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        // Array.Resize on a null array allocates it, so the array grows by one
                        // element per recorded row.
                        System.Array.Resize(ref arrIndex, intCnt + 1);
                        arrIndex[intCnt] = i;
                        intCnt += 1;
                    }
                }
                //追加されたものがある場合
                if (intCnt > 0)
                {
                    foreach (global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        // Source entries flagged Appended or Deleted are each paired with the next
                        // recorded slot in order; any other flag uses up no slot.
                        switch (item.EditFlag)
                        {
                            case global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Once every slot is filled, this break leaves only the switch, so
                                // the remaining qualifying source entries are passed over while
                                // the loop runs to its end.
                                if (intArrIndex >= intCnt) break;
                                // ConvertItem overwrites the existing destination object in place,
                                // so the collection itself is not added to.
                                ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo)item, listItem[arrIndex[intArrIndex]], IsMonochrome);
                                intArrIndex += 1;
                                break;
                            default:
                                //何もしない
                            break;
                        }
                    }
                }
            }

            listItem = null;
            // The result is the smaller of the number of qualifying source entries and intCnt, or
            // 0 when nothing qualified. For example, slots {1, 3} with three qualifying source
            // entries return 2.
            return intArrIndex;

        }
#endregion
#endregion
#region Shared
#region ConvertItem
        public static global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo source, global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochorme)
        {
            // After the null checks below, item refers to the same object as dest, and every write
            // through item lands on dest.
            global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo item = default(global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo);
            //値チェック
            if ((source == null))
            {
                // A null source returns null before any instance is created, and dest is left
                // unchanged.
                return null;
            }
            //格納先インスタンス作成
            if ((dest == null))
            {
                dest = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo();
            }
            item = dest;
            //ユーザー情報設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // TrackSetting is rebuilt as a new object on every call because refNull1 starts as
            // null, and IsMonochorme picks the function-limit mapping inside ConvertTrackSetting.
            item.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochorme);
            //累計台数設定
            if (!(source.TrackCounter == null))
            {
                // TrackCounter is replaced with a new object only when the source has one.
                // Otherwise dest keeps its existing TrackCounter.
                item.TrackCounter = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    item.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    item.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    // i is shared by the five loops below, and each loop resets it to 0.
                    int i = 0;
                    //総累計台数
                    item.TrackCounter.TotalCounterList = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    // Each counter list is rebuilt in source order, and an empty source list gives
                    // an empty collection.
                    for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        item.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                    }
                    //コピー累計台数
                    item.TrackCounter.CopyCounterList = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        item.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                    }
                    //プリンタ累計台数
                    item.TrackCounter.PrintCounterList = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        item.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                    }
                    //スキャンFAX累計台数
                    item.TrackCounter.ScanFaxCounterList = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        item.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                    }
                    // The size counters are rebuilt the same way through ConvertSizeCounter.
                    item.TrackCounter.TotalSizeCounterList = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        item.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                    }
            }
            // The edit flag is translated between the two enum versions by the CCommon helper from
            // the imported Common namespace.
            item.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // This is copied whether or not the source has counters.
            item.IsExecuteCounterClear = source.IsExecuteCounterClear;
            // This clears only the local alias; dest still refers to the converted object, and
            // that object is what is returned.
            item = null;
            return dest;

        }
#endregion
#region ConvertTrackSetting
        public static global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting source, ref global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            //格納先インスタンス作成
            if ((dest == null))
            {
                // dest is passed by ref, so a caller that passes null receives this new instance
                // in its own variable.
                dest = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
            }
                // The identity fields and the track password are copied directly from the source.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // Limit values and switches are copied as they are, with no range checks.
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                    //カラー/ブラック
                    if (!IsMonochrome)
                    {
                        // In color mode, copy, scan and print depend on both print permissions.
                        // Color allowed gives "All" whatever the black setting is, black only
                        // gives "BlackOnly", and neither gives "Off". For example,
                        // ColorPrint.IsPrint false with BwPrint.IsPrint true sets all three to
                        // "BlackOnly".
                        if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = "Off";
                            dest.FunctionLimit.EnableScan2 = "Off";
                            dest.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // In color mode, fax send and print send follow ColorSend.IsSend: true
                        // gives "All" and false gives "BlackOnly", so they are never "Off" here.
                        if (source.ColorSend.IsSend == true)
                        {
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
                        // In monochrome mode, scan moves from the print group to the send group,
                        // and BwPrint.IsPrint alone sets copy, print send and print to "All" or
                        // "Off"; ColorPrint is not read here.
                        if (source.BwPrint.IsPrint == true)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = "Off";
                            dest.FunctionLimit.EnablePrintSend2 = "Off";
                            dest.FunctionLimit.EnablePrint2 = "Off";
                        }
                        // In monochrome mode, ColorSend.IsSend sets fax send and scan to "All"
                        // when true and to "BlackOnly" when false.
                        if (source.ColorSend.IsSend == true)
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "All";
                            dest.FunctionLimit.EnableScan2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                            dest.FunctionLimit.EnableScan2 = "BlackOnly";
                        }
                    }

                // Both custom patterns are disabled on every conversion, whatever the source
                // holds.
                dest.CopyCustomPattern.IsEnable = false;
                dest.ScanCustomPattern.IsEnable = false;
            // The returned object is the same one the caller's ref variable now holds.
            return dest;

        }
#endregion
#region ConvertTypeCounter
        public static global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter source, ref global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            //格納先インスタンス作成
            if ((dest == null))
            {
                dest = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
            }
                // CounterType and Count are copied unchanged, and a new counter is created only
                // when dest is null.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;

        }
#endregion
#region ConvertSizeCounter
        public static global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(global::DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter source, ref global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            //格納先インスタンス作成
            if ((dest == null))
            {
                dest = new global::DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
            }
                // SizeCode is copied unchanged together with Count, with no translation between
                // versions.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;

        }
#endregion
#endregion
    }
}
