/*
 * Converts V719 program key entries into V60 ones. The list overload converts each entry in source
 * order. The item overload builds a defaulted V60 entry, fills it by the reflection transfer and
 * then sets the mapped edit flag, the same route as the Convert overload of CAbbr.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Address
{
    /** 
     * @class   CProgramKey(V60ÏXæf[^Nx)
     * @brief   VIv{^Á½
     */
    public class CProgramKey
    {
        /**
         * @brief   VIv{^XgÖ
         * @param   sourceList    ÏXæfBNVf[^
         * @return  ÏXæVIv{^
         */
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // No entry is filtered out, so the result has one entry per source entry, and a null
            // sourceList throws in the foreach.
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection returnList =
                new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey item in sourceList)
            {
                returnList.Add(Convert(item));
            }

            return returnList;
        }

        /**
         * @brief   VIv{^
         * @param   source       ÏXBNVvOf[^
         * @return  ÏXVIv{^
         */
        public static DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey
            Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            // Cf[^EDCNAXyuμìÉ·éBAàÞ
            DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey dest =
                new DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey();
            // SetDefault(true) runs before the transfer, so members the transfer does not write
            // keep the values it sets.
            dest.SetDefault(true);   // Device§Æ·×Äoµî®L®É
            // Transfer takes its target by ref as object, so the entry is passed through a
            // variable of exactly that type.
            object oDest = dest;     // unboxA\bh³[éêÍbNxZbg
            // EditFlag is assigned after this call, so the mapped flag replaces any value the
            // transfer copied into it.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
