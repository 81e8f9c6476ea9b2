/*
 * Converts V711 program-key entries into V65 ones. Each entry starts as a defaulted V65 object, is
 * filled by CTransferByReflection, and then has its edit flag mapped through CCommon.GetEditFlag.
 * The collection overload keeps every entry in source order.
 */
using System;
using KM = DRADEVIO.bt.psa.v4;
using V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV65.Address
{
    /// <summary>
    /// V711用Device.Address.CProgramKeyからV65用Device.Address.CProgramKeyへの変換を行う
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convert
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            V65.CProgramKeyCollection dest = new V65.CProgramKeyCollection();
            
            foreach (KM.DataObjectV711.Device.Address.CProgramKey source in sourceList)
            {
                dest.Add(Convert(source));
            }

            return dest;
        }

        /// <summary>
		/// Convert
		/// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source)
        {
            V65.CProgramKey convertDest = new V65.CProgramKey();
            // Defaults come first, so the transfer only overwrites what it writes.
            convertDest.SetDefault(true);
            object dest = convertDest;

            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is set after the transfer, so this mapped value is the one kept on the
            // returned convertDest instance.
            convertDest.EditFlag = KM.DataConvertV711.UnityToUnity.V711toV65.Common.CCommon.GetEditFlag(source.EditFlag);

            return convertDest;
        }
    }
}
