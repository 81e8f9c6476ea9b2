/*
 * Converts group abbreviations, as a collection or as one item, from V711 to V30 by way of V31.
 * The V711-to-V31 result is passed straight to the V31-to-V30 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Address
{
    public class CGroupAbbr
    {
        public static v3.DataObjectV30.Device.Address.CGroupAbbrCollection Convert(v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            v3.DataObjectV31.Device.Address.CGroupAbbrCollection destList = new v3.DataObjectV31.Device.Address.CGroupAbbrCollection();
            // The returned collection is the one built by the two chained converters.
            return V31toV30.Address.CGroupAbbr.Convert(V711toV31.Address.CGroupAbbr.Convert(sourceList));
        }

        public static v3.DataObjectV30.Device.Address.CGroupAbbr Convert(v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {
            return V31toV30.Address.CGroupAbbr.Convert(V711toV31.Address.CGroupAbbr.Convert(source));
        }
    }
}
