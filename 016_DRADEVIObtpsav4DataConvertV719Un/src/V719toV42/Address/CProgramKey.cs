/*
 * Converts V719 program key entries into V42 ones, one at a time or as a whole collection in
 * source order. Each entry gets defaults, then a reflection copy from source fields to destination
 * properties, then its mapped edit flag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.Address
{
    public class CProgramKey
    {
        #region メンバ
        
        public static CProgramKeyCollection Convert(DataObject.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (DataObject.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        public static DestAddress.CProgramKey Convert(DataObject.CProgramKey source)
        {
            DestAddress.CProgramKey dest = new DestAddress.CProgramKey();
            // Defaults come first, so any member the reflection transfer leaves unset keeps its
            // default value.
            dest.SetDefault(true);

            object objectDest = dest;
            CTransferByReflection.Transfer(source, ref objectDest, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the transfer, so the mapped edit flag is the final value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion //メンバ
    }
}
