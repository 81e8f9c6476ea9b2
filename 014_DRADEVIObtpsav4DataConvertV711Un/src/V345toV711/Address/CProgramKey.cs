/*
 * Converts program-key entries from the DataObjectV345 model to the DataObjectV711 model. The
 * collection overload converts every entry in order, with no filtering. Each entry is reset with
 * SetDefault(true) and copied by CTransferByReflection. It is then given its EditFlag through
 * CCommon.GetEditFlag, which overrides the value the transfer left.
 */
using System;
using v4dataObject = DRADEVIO.bt.psa.v4.DataObjectV711;
using v345dataObject = DRADEVIO.bt.psa.v4.DataObjectV345;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711.Address
{
    public class CProgramKey
    {
        public static v4dataObject.Device.Address.CProgramKeyCollection Convert(v345dataObject.Device.Address.CProgramKeyCollection sourceList)
        {
            v4dataObject.Device.Address.CProgramKeyCollection destList = new v4dataObject.Device.Address.CProgramKeyCollection();
            foreach (v345dataObject.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static v4dataObject.Device.Address.CProgramKey Convert(v345dataObject.Device.Address.CProgramKey source)
        {
            v4dataObject.Device.Address.CProgramKey dest = new v4dataObject.Device.Address.CProgramKey();
            dest.SetDefault(true);
            Object objDestCurrent = dest;
            // Transfer works on an Object passed by ref, so dest is assigned to objDestCurrent for
            // the call, and dest is what gets returned.
            CTransferByReflection.Transfer(source, ref objDestCurrent, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = V345toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
