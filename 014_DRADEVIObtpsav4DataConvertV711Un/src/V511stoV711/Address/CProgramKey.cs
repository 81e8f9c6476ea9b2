/*
 * Converts V511s program keys into V711 ones, one per source entry in source order with no
 * filtering. Each result is defaulted with SetDefault(true), filled by the reflection transfer in
 * PropToField mode, and then given an edit flag mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Address
{
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection cProgramKeyCollections = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey sourceList1 in sourceList)
            {
                cProgramKeyCollections.Add(CProgramKey.Convert(sourceList1));
            }
            return cProgramKeyCollections;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey cProgramKey = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey();
            cProgramKey.SetDefault(true);
            object obj = cProgramKey;
            // The transfer writes into the already-defaulted object, so fields it does not set
            // keep their defaults.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer so the mapped value replaces any value the
            // transfer copied.
            cProgramKey.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return cProgramKey;
        }
    }
}
