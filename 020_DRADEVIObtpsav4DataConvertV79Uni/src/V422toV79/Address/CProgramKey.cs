/*
 * Converts V422 program-key entries to V79, singly or as a collection in source order with no
 * filtering. Each entry is created, reset with SetDefault(true) and filled by
 * CTransferByReflection using PropToField. It is then given an EditFlag mapped by
 * Common.CCommon.GetEditFlag, set after the transfer so the mapped flag replaces whatever the
 * transfer wrote.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.Address
{
    /// <summary>
    /// CProgramKey
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV422.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection oDest = new DataObjectV79.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV422.Device.Address.CProgramKey oSrc in sourceList)
            {
                // An empty source collection gives an empty result collection.
                oDest.Add(Convert(oSrc));
            }

            return oDest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV422.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();

            dest.SetDefault(true);

            // The ref argument must be typed object to match the transfer's parameter, so dest is
            // held in an object variable that still refers to the same entry.
            object tmpDest = dest;

            CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
