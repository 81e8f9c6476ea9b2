/*
 * Converts address-book group entries from the V613 model to the V716 model. One Convert overload
 * maps a whole collection entry by entry, with no filtering. The other copies one group's fields
 * explicitly onto a V716 object that has first been set to its defaults.
 */
using DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V613toV716.Address
{
    public class CGroupAbbr
    {
        public static DataObjectV716.Device.Address.CGroupAbbrCollection Convert(DataObjectV613.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV716.Device.Address.CGroupAbbrCollection objDestList = new DataObjectV716.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV613.Device.Address.CGroupAbbr objSrc in sourceList)
            {
                objDestList.Add(Convert(objSrc));
            }
            return objDestList;
        }

        public static DataObjectV716.Device.Address.CGroupAbbr Convert(DataObjectV613.Device.Address.CGroupAbbr source)
        {
            DataObjectV716.Device.Address.CGroupAbbr objDest = new DataObjectV716.Device.Address.CGroupAbbr();            
            objDest.SetDefault(true);
            objDest.GroupAbbrNo = source.GroupAbbrNo;
            objDest.Name = source.Name;
            objDest.SendGroup = source.SendGroup;
            // A new list is built and every abbreviation number string is added in source order,
            // so the V716 entry does not share the source list object.
            objDest.AbbrNoList = new DataObjectV716.Device.Address.Parameter.CAbbrNoList();
            foreach (string sAbbNo in source.AbbrNoList)
            {
                objDest.AbbrNoList.Add(sAbbNo);
            }
            objDest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source. This
            // relies on objDest.ReferLicence being non-null after SetDefault, since it is not
            // created here.
            objDest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            objDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            objDest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return objDest;
        }
    }
}
