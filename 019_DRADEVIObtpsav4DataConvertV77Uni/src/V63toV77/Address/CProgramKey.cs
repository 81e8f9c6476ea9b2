/*
 * Converts V63 program-key entries to V77, building one new object per source entry in source
 * order, with no filtering.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V63toV77.Address
{
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(CProgramKey.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Fills dest by calling SetDefault(true) and then CTransferByReflection.Transfer with
        /// PropToField. dest is passed through an Object variable because Transfer takes a ref
        /// Object. EditFlag is set last, so the value from the V63-to-V77 GetEditFlag mapping is
        /// the one that remains.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey();
            dest.SetDefault(true);

            Object doObject = dest;
            CTransferByReflection.Transfer(source, ref doObject, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V63toV77.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
