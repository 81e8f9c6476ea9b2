// Written from the V716toV722 copy of this class in DataConvertV722 (017), read as V7.22 to V7.27.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DataObjectV722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V722toV727.Address
{
    /// <summary>
    /// Converts V722 program keys into V727 program keys by reflection, one output per input and in
    /// the same order.
    /// </summary>
    public class CProgramKey
    {
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV722.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV727.Device.Address.CProgramKeyCollection destList = new DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV722.Device.Address.CProgramKey source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV722.Device.Address.CProgramKey source)
        {
            DataObjectV727.Device.Address.CProgramKey returnvalue = new DataObjectV727.Device.Address.CProgramKey();

            // Defaults first, so fields the reflection copy leaves unmatched still hold valid V727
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
