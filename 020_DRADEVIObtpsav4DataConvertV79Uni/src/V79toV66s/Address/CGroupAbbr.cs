/*
 * Converts group abbreviated address entries from V79 to V66s objects, either one at a time or as
 * a whole list. Each entry starts from defaults and is then given its number, name, send group,
 * model, member number list and licence values, with EditFlag mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s;
using DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Address
{
    /// <summary>
    /// CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// リストを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV66s.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Every entry is converted and added in source order; sourceList must not be null.
            DataObjectV66s.Device.Address.CGroupAbbrCollection destObjs = new DataObjectV66s.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destObjs.Add(Convert(source));
            }

            return destObjs;
        }

        /// <summary>
        /// 1件変換する
        /// </summary>
        /// <param name="source">変換元の1件</param>
        /// <returns>変換先の1件</returns>
        public static DataObjectV66s.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            //--- 返却値作成
            DataObjectV66s.Device.Address.CGroupAbbr dest = new DataObjectV66s.Device.Address.CGroupAbbr();

            //--- プロパティをデフォルト値で初期化
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and filled one string at a time, so the V66s group does not
            // share its member list with the V79 source. An empty source list gives an empty list.
            dest.AbbrNoList = new DataObjectV66s.Device.Address.Parameter.CAbbrNoList();
            foreach(string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;

            // All three licence values come from the source, unlike CAbbr.ConvertItem, which fixes
            // two of them. ReferLicence is written into rather than created, so dest must already
            // have one after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


            dest.EditFlag = V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
