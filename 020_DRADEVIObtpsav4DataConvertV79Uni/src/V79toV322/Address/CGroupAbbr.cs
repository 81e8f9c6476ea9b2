/*
 * Converts group abbreviated address entries from version 79 to version 322 objects, one new
 * destination per source. Each destination starts from defaults, then gets the group number, name,
 * send group, member list, model and reference licence field by field before its edit flag is
 * mapped.
 */
using System;

using v4D= DRADEVIO.bt.psa.v4.DataObjectV79;
using v3D= DRADEVIO.bt.psa.v4.DataObjectV322;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.Address
{
    public class CGroupAbbr
    {
        public static v3D.Device.Address.CGroupAbbrCollection Convert(v4D.Device.Address.CGroupAbbrCollection sourceList)
        {
            v3D.Device.Address.CGroupAbbrCollection ret = new v3D.Device.Address.CGroupAbbrCollection();

            foreach (v4D.Device.Address.CGroupAbbr source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }
        public static v3D.Device.Address.CGroupAbbr Convert(v4D.Device.Address.CGroupAbbr source)
        {
            v3D.Device.Address.CGroupAbbr dest = new v3D.Device.Address.CGroupAbbr();

            #region [デフォルトデータ設定]
            dest.SetDefault(true);
            #endregion

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            #region リスト
            // The member list is replaced with a new one and filled in source order, so default
            // members never mix with the copied numbers.
            dest.AbbrNoList = new v3D.Device.Address.Parameter.CAbbrNoList();

            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            #endregion

            dest.Model = source.Model;
            // Unlike the abbreviated address conversion, all three licence values are copied from
            // the source into the licence object that dest already holds.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
