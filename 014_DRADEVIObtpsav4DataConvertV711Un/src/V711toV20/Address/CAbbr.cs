/*
 * Converts address abbreviation data from the V711 object model to the V20 model by chaining three
 * one-step converters: V711 to V30, V30 to V23, then V23 to V20. Each method passes the result of
 * one step straight into the next, and keeps none of the intermediate objects after the call.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Builds a new V20 collection from the whole source list, with each step converting the
        /// full collection before the next one starts.
        /// </summary>
        public static v2.DataObject.Device.Address.CAbbrCollection CreateCollection(v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(V711toV30.Address.CAbbr.CreateCollection(sourceList)));
        }
        /// <summary>
        /// Converts the entire source list to V23 first, then hands it to the V23-to-V20 mover,
        /// which fills destList starting at intStartIndex; the returned int comes unchanged from
        /// that mover.
        /// </summary>
        public static int MoveCollection(v4.DataObjectV711.Device.Address.CAbbrCollection sourceList, ref v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(V711toV30.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        public static v2.DataObject.Device.Address.CAbbr ConvertItem(v4.DataObjectV711.Device.Address.CAbbr source, ref v2.DataObject.Device.Address.CAbbr dest)
        {
            // Both intermediates start as null and are passed by ref as the destinations of the
            // V711-to-V30 and V30-to-V23 steps; only dest belongs to the caller.
            v2.DataObjectV23.Device.Address.CAbbr V23AbbrDataSource = null;
            v3.DataObjectV30.Device.Address.CAbbr V30AbbrDataSource = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(V711toV30.Address.CAbbr.ConvertItem(source, ref V30AbbrDataSource), ref V23AbbrDataSource), ref dest);
        }
    }
}
