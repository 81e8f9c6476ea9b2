/*
 * Converts V612 program key entries into V719 ones, one output per input in source order. Each
 * entry gets V719 defaults, then a reflection copy of its members, and finally a mapped edit flag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V612 = DRADEVIO.bt.psa.v4.DataObjectV612;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Address
{
    /// <summary>
    /// CProgramKey
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">source</param>
        /// <returns>collection</returns>
        public static V719.Device.Address.CProgramKeyCollection Convert(
            V612.Device.Address.CProgramKeyCollection sourceList)
        {
            V719.Device.Address.CProgramKeyCollection destList = new V719.Device.Address.CProgramKeyCollection();
            foreach (V612.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">V612 CProgramKey object</param>
        /// <returns>V719 CProgramKey object</returns>
        public static V719.Device.Address.CProgramKey Convert(V612.Device.Address.CProgramKey source)
        {
            V719.Device.Address.CProgramKey dest = new V719.Device.Address.CProgramKey();
            // Defaults go in first, so members the reflection copy does not write keep them.
            dest.SetDefault(true);
            object sink = dest;
            // Source properties are copied onto dest fields; dest travels through an object
            // variable because Transfer takes a ref object.
            CTransferByReflection.Transfer(source, ref sink, CTransferByReflection.CopyMethod.PropToField);
            // dest. Edit Fleg
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
