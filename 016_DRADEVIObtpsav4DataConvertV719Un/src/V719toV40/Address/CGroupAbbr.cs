/*
 * Converts group address entries from the v7.19 data objects to v4.0 ones. The collection overload
 * maps each entry in order through the single-entry overload. That overload starts from a
 * defaulted v4.0 object, copies each field explicitly and translates the edit flag through
 * CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV40.Address
{
    public class CGroupAbbr
    {
        public CGroupAbbr()
        {
            // no code
        }

        #region 機器情報 -> ソフト情報 設定データ登録

        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbrCollection destList = new v4.DataObjectV40.Device.Address.CGroupAbbrCollection();

            foreach (v4.DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is built and filled string by string, so the result does not share its
            // list with the source; order and duplicates are kept as in the source.
            dest.AbbrNoList = new v4.DataObjectV40.Device.Address.Parameter.CAbbrNoList();

            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;
            // Unlike the address-entry conversion, the ReferLicence values, including
            // UseReferLicence and ReferGroupNo, are copied as they are into dest's existing
            // ReferLicence object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグを設定
            dest.EditFlag = V719toV40.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
	}
}
