/*
 * Converts V74 group address entries into V727 ones. The collection overload walks the source in
 * order and converts each entry with the single-entry overload. That overload starts from a
 * defaulted record, then copies the number, name, send group, member number list, model, the three
 * reference-licence values and the mapped edit flag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using Value70 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ValueV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Address
{
    public class CGroupAbbr
    {
        public static CGroupAbbrCollection Convert(Value70.CGroupAbbrCollection sourceList)
        {
            var groupAbbrCollection = new CGroupAbbrCollection();
            foreach (Value70.CGroupAbbr groupAbbr in sourceList)
            {
                groupAbbrCollection.Add(Convert(groupAbbr));
            }

            return groupAbbrCollection;
        }

        public static ValueV727.CGroupAbbr Convert(Value70.CGroupAbbr source)
        {
            ValueV727.CGroupAbbr destGroupAbbr = new ValueV727.CGroupAbbr();

            destGroupAbbr.SetDefault(true);
            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            destGroupAbbr.Name = source.Name;
            destGroupAbbr.SendGroup = source.SendGroup;
            // A new list is created and the member numbers are added one by one in source order,
            // so the result holds its own list rather than the source's.
            destGroupAbbr.AbbrNoList = new CAbbrNoList();
            foreach (string x in source.AbbrNoList)
            {
                destGroupAbbr.AbbrNoList.Add(x);
            }
            destGroupAbbr.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the
            // source.
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            destGroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return destGroupAbbr;
        }

    }
}
