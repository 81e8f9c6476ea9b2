/*
 * Turns V79 group abbreviation records into new V77 ones, one at a time or as a whole collection.
 * The collection overload builds a fresh V77 collection and fills it in source order through the
 * single-item overload. That overload starts from SetDefault(true) and then copies the fields
 * across by hand.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

using NewAddress = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using OldAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using OldAddressParam = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Address
{
    // 一つの情報分.
    public class CGroupAbbr
    {
        // 配列の要素を新たに作成
        public static OldAddress.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            OldAddress.CGroupAbbrCollection destList = new OldAddress.CGroupAbbrCollection();
            foreach (NewAddress.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        // 配列の要素を新たに作成
        public static OldAddress.CGroupAbbr Convert(NewAddress.CGroupAbbr source)
        {
            OldAddress.CGroupAbbr dest = new OldAddress.CGroupAbbr();

            // 初期値で初期化
            dest.SetDefault(true);
            // Fields assigned below overwrite the defaults; any field not assigned keeps its
            // SetDefault value.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The number list is rebuilt string by string into a new V77 list, so an empty source
            // list gives an empty one.
            dest.AbbrNoList = new OldAddressParam.CAbbrNoList();
            foreach (String it in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(it);
            }

            dest.Model = source.Model;
            // ReferLicence is filled in place on dest, so it must already exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
