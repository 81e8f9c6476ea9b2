/*
 * Converts V71 group abbr entries into V719 ones, one for one and in source order. Each field is
 * copied explicitly onto a defaulted V719 object, and EditFlag is mapped through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address
{
    public class CGroupAbbr
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV71.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new CGroupAbbrCollection();
            foreach (DataObjectV71.Device.Address.CGroupAbbr source in sourceList)
                destList.Add(Convert(source));
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV71.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();

            //デフォルト値を入れた場合、転記してソースのデータが見つからなかったら、デフォルトのままにする
            dest.SetDefault(true); // AppCompatibleClass内部でデフォルト値を生成して値がなかった場合に自動で入る

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;

            dest.SendGroup = source.SendGroup;

            // AbbrNoList is rebuilt as a new list holding the same strings in the same order, so
            // the V719 entry does not share the source's list object.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }

            dest.Model = source.Model;

            // ReferLicence values are copied as they stand into the object already on dest, unlike
            // CAbbr.ConvertItem, which forces its own values. dest.ReferLicence must therefore
            // already exist.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
