


/*
 * Converts address-book group abbreviation entries from the V421 data objects to the V711 ones,
 * either a whole collection or a single entry. The collection overload keeps source order and
 * calls the single-entry overload for each item. That overload builds a fresh V711 object and
 * copies the fields one by one.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V421toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;


public class CGroupAbbr
{

    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr source in sourceList)
        {
            destList.Add(Convert(source));
        }

        return destList;
    }

    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr source)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr();

        // Defaults are applied first, so any V711 field not copied below keeps its default value.
        dest.SetDefault(true);

        dest.GroupAbbrNo = source.GroupAbbrNo;
        dest.Name = source.Name;
        dest.SendGroup = source.SendGroup;

        // A new list is built and each abbreviation number is added to it, so dest never shares
        // the source's list.
        dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAbbrNoList();
        foreach (string abbrNo in source.AbbrNoList)
        {
            dest.AbbrNoList.Add(abbrNo);
        }
        dest.Model = source.Model;
        // ReferLicence is filled field by field on the object dest already holds, so that object
        // must exist once dest is constructed and defaulted.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        return dest;

    }

}

}
