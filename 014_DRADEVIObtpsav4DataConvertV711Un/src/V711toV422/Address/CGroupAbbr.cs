/*
 * Converts V711 group abbreviated addresses into V422 ones. The collection overload makes a new
 * list and adds one converted item per source item, in order, keeping every item. The item
 * overload copies each value explicitly onto a V422 object that starts from its defaults.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV422;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV422.Address
{
    /// <summary>
    /// CGroupAbbrクラスのコンバート
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループアビブリストコレクションをコンバートする
        /// </summary>
        /// <param name="sourceList">V711のグループアビブリストコレクション</param>
        /// <returns>V422のグループアビブリストコレクション</returns>
        public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// グループアビブリをコンバートする
        /// </summary>
        /// <param name="source">CGroupAbbrコレクションのアイテム</param>
        /// <returns>コンバート済グループアビブリ</returns>
        public static DataObjectV422.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {
            DataObjectV422.Device.Address.CGroupAbbr dest = new DataObjectV422.Device.Address.CGroupAbbr();
            // Defaults are applied first, so any member not copied below keeps its default.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is made and filled string by string, so the result does not share the
            // source's list object; an empty source list gives an empty one.
            dest.AbbrNoList = new CAbbrNoList();

            foreach(string item in  source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source, and
            // the ReferLicence already on dest is written into rather than replaced.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
