using System;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.Address
{
    /// <summary>
    /// Abbr Info convert class
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Convert CAbbrCollection v2.0 to v7.22
        /// </summary>
        /// <param name="sourceList">source object( CAbbrCollection v2.0 )</param>
        /// <returns>CAbbrCollection v7.22</returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new v7.22 collection through v2.3 and v3.0 in that order, and leaves no
            // existing collection changed.
            return V30toV722.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));
        }
        /// <summary>
        /// Copy v2.0 CAbbrCollection to CAbbrCollection v7.22 ( Change index )
        /// </summary>
        /// <param name="sourceList">source object ( v2.0 )</param>
        /// <param name="destList">destination objet ( CAbbrCollection v7.22 )</param>
        /// <param name="intStartIndex">Start index for CAbbrCollection v7.22</param>
        /// <returns>Return next index for CAbbrCollection v7.22</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // The earlier steps build fresh collections without indexes from the caller. Only the
            // last step receives destList and intStartIndex, and its return value is the next
            // index.
            return V30toV722.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        /// <summary>
        /// Convert v2.0 CAbbr to CAbbr v7.22
        /// </summary>
        /// <param name="source">source object ( CAbbr v2.0 )</param>
        /// <param name="dest">destination object ( CAbbr v7.22 )</param>
        /// <returns>Return destinate ( CAbbr v7.22 )</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.CAbbr dest)
        {
            // Declared in reverse order, but used v2.3 first, then v3.0. Both stay local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr destV30 = null;
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr destV23 = null;

            // Only dest is passed back to the caller by ref.
            return V30toV722.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }
    }
}
