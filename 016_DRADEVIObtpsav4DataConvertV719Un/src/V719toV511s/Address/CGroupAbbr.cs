/*
 * Converts V719 group address book entries into new V511s ones, one for one and in source order.
 * Each entry gets SetDefault values first. It then receives its number, name, send group, member
 * numbers, model and reference licence fields by direct assignment, and its edit flag mapped
 * through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Common;

using V511sGroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection;
using V511sGroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr;
using V511sAbbrNoList = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CAbbrNoList;
using V719GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection;
using V719GroupAbbr = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Address
{
    /// <summary>
    /// グループアドレス帳の変換
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループアドレス帳リストの変換を行う
        /// </summary>
        /// <param name="sourceList">[I] グループアドレス帳リスト</param>
        /// <returns>出力データ</returns>
        public static V511sGroupAbbrCollection Convert(V719GroupAbbrCollection sourceList)
        {
            V511sGroupAbbrCollection destList = new V511sGroupAbbrCollection();

            foreach (V719GroupAbbr source in sourceList)
            {
                // No entry is filtered out, so the result has the same count as the source; a null
                // sourceList throws when the foreach starts.
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// グループアドレス帳の変換を行う
        /// </summary>
        /// <param name="source">[I] CGroupAbbrクラス</param>
        /// <returns>出力データ</returns>
        public static V511sGroupAbbr Convert(V719GroupAbbr source)
        {
            V511sGroupAbbr dest = new V511sGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new member list replaces whatever SetDefault left, and each member number string
            // is added in source order; an empty source list leaves it empty.
            dest.AbbrNoList = new V511sAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            // ReferLicence is not replaced, so these writes go into the instance dest already
            // holds, and all three licence fields, including the group number, come from the
            // source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;

        }
    }
}
