// Written from the V716toV719 copy of this class in DataConvertV719 (016), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DataObjectV716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.Address
{
    /// <summary>
    /// Converts V716 program keys into V722 program keys by reflection, one output per input and in
    /// the same order.
    /// </summary>
    public class CProgramKey
    {
        public static DataObjectV722.Device.Address.CProgramKeyCollection Convert(DataObjectV716.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV722.Device.Address.CProgramKeyCollection destList = new DataObjectV722.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV716.Device.Address.CProgramKey source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV722.Device.Address.CProgramKey Convert(DataObjectV716.Device.Address.CProgramKey source)
        {
            DataObjectV722.Device.Address.CProgramKey returnvalue = new DataObjectV722.Device.Address.CProgramKey();

            // Defaults first, so fields the reflection copy leaves unmatched still hold valid V722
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
