/*
 * Converts Ver2.0 address abbreviation entries and collections to Ver7.19. It passes them through
 * the V2.0→V2.3, V2.3→V3.0 and V3.0→V7.19 converters in that order. The two collection methods
 * share the same first two steps and differ only in the last one: it either builds a new
 * collection or writes into the caller's collection.
 */
using DRADEVIO.bt.psa.v2.DataObject.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Address;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.Address
{
    /// <summary>
    /// unity to unity convert CAbbr
    /// </summary>
    public class CAbbr
    {
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList)
        {
            return V30toV719.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// The source list is first turned into a new V3.0 collection. Then the V3.0→V7.19
        /// MoveCollection writes into destList starting at intStartIndex, and its int result is
        /// returned unchanged.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            return V30toV719.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // The null v30Abbr and v23Abbr locals serve only as ref destinations for the
            // intermediate steps. The caller's dest is used only by the last step.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr v30Abbr = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr v23Abbr = null;
            return V30toV719.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref v23Abbr), ref v30Abbr), ref dest);
        }

    }
}
