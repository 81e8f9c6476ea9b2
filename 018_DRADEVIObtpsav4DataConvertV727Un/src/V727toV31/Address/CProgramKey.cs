/*
 * Converts version 7.27 program-key entries into version 3.1 entries. The collection overload
 * converts each entry in order, with no filtering. The single-entry overload sets defaults, copies
 * the source fields into matching properties with CTransferByReflection, and then sets EditFlag
 * through CCommon.GetEditFlag so the mapped flag takes precedence.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV31;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Common;
//CProgramKey


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV31.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// Collection 
        /// </summary>
        /// <param name="sourceList">sourceList</param> 
        /// <returns>sourceListV3.1</returns>
        public static v3.DataObjectV31.Device.Address.CProgramKeyCollection Convert(
                v4.DataObjectV727.Device.Address.CProgramKeyCollection sourceList)
        {
            // The output has the same count and order as the input; a null source makes the
            // foreach throw.
            v3.DataObjectV31.Device.Address.CProgramKeyCollection destList = new v3.DataObjectV31.Device.Address.CProgramKeyCollection();
            foreach (v4.DataObjectV727.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        ///  Object in Field to Property
        /// </summary>
        /// <param name="source">source</param> 
        /// <returns>v3.1</returns>
        public static v3.DataObjectV31.Device.Address.CProgramKey Convert(
                                v4.DataObjectV727.Device.Address.CProgramKey source)
        {
            var dest = new v3.DataObjectV31.Device.Address.CProgramKey();
            // Defaults cover any property that the reflection copy leaves unset.
            dest.SetDefault(true);

            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = v4.DataConvertV727.UnityToUnity.V727toV31.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
