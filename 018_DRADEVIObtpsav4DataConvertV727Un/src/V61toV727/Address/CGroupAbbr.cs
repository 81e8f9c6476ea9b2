/*
 * Converts group address entries from the older object model to the newer one, either one entry at
 * a time or as a whole collection that keeps count and order. Each entry first gets its defaults.
 * It then receives its number, name, send group, member number list, model, reference licence
 * values and mapped edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V61toV727.Address
{
    public class CGroupAbbr
    {
        /// <summary>別体型グループのコレクションでの変換</summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <returns>変換先のコレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection list =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr item in sourceList)
            {
                list.Add(Convert(item));
            }
            return list;
        }
        /// <summary>
        /// 別体型グループのコンバート
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>コンバート先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr ret =
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr();
            ret.SetDefault(true);
            ret.GroupAbbrNo = source.GroupAbbrNo;
            ret.Name = source.Name;
            ret.SendGroup = source.SendGroup;
            // A new list is built and filled item by item, so the result never shares the source's
            // list object. Member numbers keep their order, and duplicates are kept.
            ret.AbbrNoList = new CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                ret.AbbrNoList.Add(item);
            }
            ret.Model = source.Model;
            // Unlike single-entry conversion, all three reference licence values are taken from
            // the source, including the usage mode and the group number.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            ret.ReferLicence.ReferPossibleLevel =  source.ReferLicence.ReferPossibleLevel;
            ret.ReferLicence.UseReferLicence =  source.ReferLicence.UseReferLicence;
            ret.EditFlag =  Common.CCommon.GetEditFlag(source.EditFlag);
            return ret;
        }
    }
}
