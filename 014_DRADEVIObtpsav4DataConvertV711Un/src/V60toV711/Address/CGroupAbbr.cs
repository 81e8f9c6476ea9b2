
/*
 * Converts V60 group abbreviation entries into V711 ones, either one at a time or as a whole
 * collection. The collection overload builds a new V711 collection and fills it in source order by
 * calling the single-item overload. That overload starts from a defaulted V711 object, copies
 * fields across, rebuilds AbbrNoList and maps EditFlag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711.Common;
    using V60 = DRADEVIO.bt.psa.v4.DataObjectV60;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

public class CGroupAbbr
{

    public static V711.Device.Address.CGroupAbbrCollection Convert(V60.Device.Address.CGroupAbbrCollection sourceList)
    {
        V711.Device.Address.CGroupAbbrCollection destList = new V711.Device.Address.CGroupAbbrCollection();

        foreach (V60.Device.Address.CGroupAbbr data in sourceList)
        {
            destList.Add(Convert(data));
        }

        return destList;
    }

    public static V711.Device.Address.CGroupAbbr Convert(V60.Device.Address.CGroupAbbr source)
    {
        V711.Device.Address.CGroupAbbr dest = new V711.Device.Address.CGroupAbbr();

        dest.SetDefault(true);

        dest.GroupAbbrNo = source.GroupAbbrNo;
        dest.Name = source.Name;
        dest.SendGroup = source.SendGroup;

        // A new list is built and filled string by string, so the destination list is a new object
        // and not the source's.
        dest.AbbrNoList = new V711.Device.Address.Parameter.CAbbrNoList();
        foreach (string data in source.AbbrNoList)
        {
            dest.AbbrNoList.Add(data);
        }

        dest.Model = source.Model;
        // ReferLicence is written field by field, so it must already exist on the new object, and
        // source.ReferLicence must not be null.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
        return dest;
    }

}
}
