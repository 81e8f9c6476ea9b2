/*
 * Converts V719 group address-book entries into V51 ones, either one at a time or as a whole
 * collection. The collection overload calls the single-entry overload for each source entry in
 * order and filters none out, so the output has as many entries as the input. Each entry starts
 * from SetDefault(true), then has its number, name, send group, model, refer-licence values and
 * member list copied explicitly, and finally gets its edit flag mapped through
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
    public class CGroupAbbr
    {
        #region 工事中

        /// <summary>
        /// アドレス帳用初回送信アドレスコンバート。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection collection = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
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
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new CAbbrNoList replaces whatever list SetDefault set up and is filled item by
            // item, in source order; an empty source list leaves it empty.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // Unlike address entries, all three refer-licence values come from the source here;
            // dest.ReferLicence is written into rather than created, so it must already exist
            // after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
