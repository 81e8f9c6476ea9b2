namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

    /// <summary>
    /// Converts V711 program keys to V62 by reflection copy, keeping every key.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// This method is used to convert V711 collection to V62 collection.
        /// </summary>
        /// <param name="sourceList">The V711 collection.</param>
        /// <returns>The V62 collection.</returns>
        public static CProgramKeyCollection Convert(V711.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection list = new CProgramKeyCollection();
            foreach (V711.CProgramKey sourceItem in sourceList)
            {
                list.Add(Convert(sourceItem));
            }

            return list;
        }

        /// <summary>
        /// This method is used to convert V711 item to V62 item.
        /// </summary>
        /// <param name="source">The V711 item.</param>
        /// <returns>The V62 item.</returns>
        public static DataObjectV62.Device.Address.CProgramKey Convert(V711.CProgramKey source)
        {
            DataObjectV62.Device.Address.CProgramKey dest = new DataObjectV62.Device.Address.CProgramKey();
            // Defaults come first; fields matching by name are then overwritten by the reflection
            // copy.
            dest.SetDefault(true);

            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is mapped after the copy so the V62 marker follows the source flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
