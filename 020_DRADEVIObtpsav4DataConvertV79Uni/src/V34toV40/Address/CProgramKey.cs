using System;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common;
using V34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using V40Address = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Address
{
    /// <summary>
    /// Class that converts CProgramKey Class.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// The method that converts CProgramKey Class.
        /// </summary>
        /// <param name="sourceList">Convert source</param>
        /// <returns>Converted CProgramKey Class</returns>
        public static V40Address.CProgramKeyCollection Convert(V34Address.CProgramKeyCollection sourceList)
        {
            V40Address.CProgramKeyCollection destList = new V40Address.CProgramKeyCollection();

            foreach (V34Address.CProgramKey source in sourceList)
            {
                // Each item goes to the V34toV40 CProgramKey converter in DataConvertV69, not to the
                // Convert overload in this class.
                destList.Add(
                    DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V34toV40.Address.CProgramKey.Convert(source)
                );
            }

            return destList;
        }

        /// <summary>
        /// The method that converts CProgramKey Class.
        /// </summary>
        /// <param name="source">Convert source</param>
        /// <returns>Converted CProgramKey Class</returns>
        public static V40Address.CProgramKey Convert(V34Address.CProgramKey source)
        {
            V40Address.CProgramKey dest = new V40Address.CProgramKey();
            // Defaults first, so that properties the reflection copy does not fill keep their
            // default values.
            dest.SetDefault(true);  //set default

            object objDest = dest;       // Enable reflection methods； "ref" Require parameters

            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToProp);

            // The edit flag is set after the reflection copy so that the mapped flag replaces
            // whatever the copy wrote.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(source.EditFlag);     // Copy property value

            return dest;
        }
    }
}
