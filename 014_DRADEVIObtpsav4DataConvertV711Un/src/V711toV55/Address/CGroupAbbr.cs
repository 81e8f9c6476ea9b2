
/*
 * Builds V55 group entries from V711 ones. The collection Convert calls the per-item Convert once
 * for each source in order, so both lists have the same length. The per-item Convert starts from a
 * defaulted V55 object, copies the number, name, send group, member numbers, model and
 * refer-licence values, then maps the edit flag through the V55 CCommon.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Common;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter;

/// <summary>
/// Converts V711 group entries into the V55 model.
/// </summary>
public class CGroupAbbr
{

    public static CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
    {

        CGroupAbbrCollection result = new CGroupAbbrCollection();

        foreach (DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
        {
            result.Add(Convert(source));
        }

        return result;

    }

    public static DataObjectV55.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
    {

        DataObjectV55.Device.Address.CGroupAbbr result = new DataObjectV55.Device.Address.CGroupAbbr();

        // Defaults are applied first so members not assigned below keep default values.
        // ReferLicence is written member by member further down without being created here, so it
        // must already be non-null at that point.
        result.SetDefault(true);

        result.GroupAbbrNo = source.GroupAbbrNo;
        result.Name = source.Name;
        result.SendGroup = source.SendGroup;

        // A new list replaces the default one, and each member number is appended in source order.
        // The V55 entry therefore holds its own list rather than the V711 one.
        result.AbbrNoList = new Parameter.CAbbrNoList();

        foreach (string SourceItem in source.AbbrNoList)
        {
            result.AbbrNoList.Add(SourceItem);
        }

        result.Model = source.Model;

        result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
        result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
        result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

        // Only the Registered, Modified and Appended flags carry over. Deleted, NotRegistered,
        // OnError and the others become the V55 enum's zero value.
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag);

        return result;

    }

}
}
