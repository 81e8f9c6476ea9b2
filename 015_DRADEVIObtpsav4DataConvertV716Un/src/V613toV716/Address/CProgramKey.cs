/*
 * Converts program-key entries from the V613 model to the V716 model, either a whole collection
 * entry by entry with no filtering or one entry at a time. Each entry is first set to its
 * defaults, then filled from the source through CTransferByReflection.Transfer. Last, it gets the
 * edit flag mapped through Common.CCommon.GetEditFlag, which is assigned after the transfer and so
 * takes precedence over it.
 */
using DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V613toV716.Address
{
    public class CProgramKey
    {
        public static DataObjectV716.Device.Address.CProgramKeyCollection Convert(DataObjectV613.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV716.Device.Address.CProgramKeyCollection objDestList = new DataObjectV716.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV613.Device.Address.CProgramKey objSrc in sourceList)
            {
                objDestList.Add(Convert(objSrc));
            }
            return objDestList;
        }

        public static DataObjectV716.Device.Address.CProgramKey Convert(DataObjectV613.Device.Address.CProgramKey source)
        {
            DataObjectV716.Device.Address.CProgramKey objDest = new DataObjectV716.Device.Address.CProgramKey();
            objDest.SetDefault(true);
            object objTarget = objDest;
            CTransferByReflection.Transfer(source, ref objTarget, CTransferByReflection.CopyMethod.PropToField);
            objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return objDest;
        }
    }
}
