/*
 * Converts V716 program-key entries to V719 ones. The collection Convert keeps every source entry
 * in order. The single-item Convert defaults a new V719 entry with SetDefault(true), copies fields
 * field-to-field by reflection through CTransferByReflection, and then sets EditFlag from the
 * source flag via Common.CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObjectV716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V716toV719.Address
{
    public class CProgramKey
    {
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV716.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV716.Device.Address.CProgramKey source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV716.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey returnvalue = new DataObjectV719.Device.Address.CProgramKey();

            returnvalue.SetDefault(true);
            
            // The object-typed tmp exists because Transfer takes a ref object, and the method
            // returns returnvalue rather than tmp. EditFlag is assigned after the transfer, so the
            // mapped value replaces anything the reflection copy wrote.
            object tmp = returnvalue;
            CTransferByReflection.Transfer(source, ref tmp, CTransferByReflection.CopyMethod.FieldToField);

            // Editing Flag
            returnvalue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return returnvalue;
        }
    }
}
