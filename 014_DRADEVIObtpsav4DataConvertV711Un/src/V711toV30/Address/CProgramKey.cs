/*
 * Converts program keys, as a collection or as one item, from V711 to V30 by way of V31. The
 * V711-to-V31 result is handed directly to the V31-to-V30 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.Address
{
    public class CProgramKey
    {
        public static v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            v3.DataObjectV31.Device.Address.CProgramKeyCollection destList = new v3.DataObjectV31.Device.Address.CProgramKeyCollection();
            // The returned collection is the one the V31-to-V30 step builds from the V31 result.
            return V31toV30.Address.CProgramKey.Convert(V711toV31.Address.CProgramKey.Convert(sourceList));
        }

        public static v3.DataObjectV30.Device.Address.CProgramKey Convert(v4.DataObjectV711.Device.Address.CProgramKey source)
        {
            return V31toV30.Address.CProgramKey.Convert(V711toV31.Address.CProgramKey.Convert(source));
        }
    }
}
