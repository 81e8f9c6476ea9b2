/*
 * Upgrades v2 address abbreviation collections and single entries to V711. Each method chains the
 * V20toV23, V23toV30 and V30toV711 converters of the same name and returns the last result.
 * Intermediate stages get fresh null ref targets, so only the final stage sees the caller's dest.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.Address
{
    public class CAbbr
    {
        public static v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(v2.DataObject.Device.Address.CAbbrCollection sourceList)
        {
            return v4.DataConvertV711.UnityToUnity.V30toV711.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));
        }

        public static int MoveCollection(v2.DataObject.Device.Address.CAbbrCollection sourceList, ref v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The source is first built into a complete V30 collection by the two CreateCollection
            // stages. Only the last stage moves it into destList starting at intStartIndex, and
            // its int result is returned unchanged.
            return v4.DataConvertV711.UnityToUnity.V30toV711.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        public static v4.DataObjectV711.Device.Address.CAbbr ConvertItem(v2.DataObject.Device.Address.CAbbr source, ref v4.DataObjectV711.Device.Address.CAbbr dest)
        {
            v3.DataObjectV30.Device.Address.CAbbr _v3Object = null;
            v2.DataObjectV23.Device.Address.CAbbr _v2Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref _v2Object), ref _v3Object), ref dest);
        }
    }
}
