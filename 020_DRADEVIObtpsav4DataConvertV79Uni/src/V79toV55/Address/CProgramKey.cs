/*
 * Converts version 79 program-key entries into version 55 entries. The collection overload maps
 * each source in order. The item overload sets defaults, copies from source fields to target
 * properties by reflection, and then replaces the edit flag with the mapped value.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV55.Address
{
    using DataObjectV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

    public class CProgramKey
    {
        public static DataObjectV55.CProgramKeyCollection Convert(DataObjectV79.CProgramKeyCollection sourceList)
        {
            DataObjectV55.CProgramKeyCollection destList = new DataObjectV55.CProgramKeyCollection();

            foreach (DataObjectV79.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DataObjectV55.CProgramKey Convert(DataObjectV79.CProgramKey source)
        {
            DataObjectV55.CProgramKey dest = new DataObjectV55.CProgramKey();

            dest.SetDefault(true);

            object prop = dest;

            CTransferByReflection.Transfer(source, ref prop, CTransferByReflection.CopyMethod.FieldToProp);

            // The mapped flag replaces whatever the reflection copy wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
