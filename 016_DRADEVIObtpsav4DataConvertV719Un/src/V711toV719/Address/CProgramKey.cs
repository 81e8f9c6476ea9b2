// Written from the V711toV716 copy of this class in DataConvertV716 (015), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V711toV719.Address
{
    /// <summary>
    /// Converts V711 program keys into V719 program keys by reflection, one output per input and in
    /// the same order.
    /// </summary>
    public class CProgramKey
    {
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV711.Device.Address.CProgramKey source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey returnvalue = new DataObjectV719.Device.Address.CProgramKey();

            // Defaults first, so fields the reflection copy leaves unmatched still hold valid V719
            // values.
            returnvalue.SetDefault(true);
            
            object tmp = returnvalue;
            CTransferByReflection.Transfer(source, ref tmp, CTransferByReflection.CopyMethod.FieldToField);

            // Editing Flag
            returnvalue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return returnvalue;
        }
    }
}
