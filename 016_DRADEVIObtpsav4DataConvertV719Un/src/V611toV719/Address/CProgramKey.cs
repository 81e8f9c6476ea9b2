/*
 * Converts V611 program-key entries into V719 ones. Each entry becomes a new object set to its
 * defaults, is filled from the source by reflection through CTransferByReflection, and is then
 * given an edit flag mapped through CCommon.GetEditFlag. The collection method does this for every
 * entry in source order, with no filtering.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Address
{
    public class CProgramKey
    {
        #region Address
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection retList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey sourceItem in sourceList)
            {
                retList.Add(Convert(sourceItem));
            }

            return retList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            dest.SetDefault(true);
            object objdest = dest;
            // Values the reflection transfer does not cover keep the defaults set just above.
            CTransferByReflection.Transfer(source, ref objdest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer, so the mapped flag replaces any value copied by reflection.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // dest is returned rather than objdest, so the result is the object created here.
            return dest;
        }
        #endregion
    }
}
