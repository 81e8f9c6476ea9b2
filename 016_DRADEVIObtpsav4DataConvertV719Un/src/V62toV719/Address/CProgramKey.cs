/*
 * Converts V62 program key entries into V719 ones. The collection overload converts each source
 * entry in source order into a new list. The single-entry overload resets a new entry to defaults
 * and copies values by reflection with CTransferByReflection in PropToField mode. It then maps the
 * edit flag through CCommon.GetEditFlag, since the V62 and V719 flag enums are separate types.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Address
{
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(CProgramKey.Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            dest.SetDefault(true);

            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer, so the mapped flag is the final value.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
