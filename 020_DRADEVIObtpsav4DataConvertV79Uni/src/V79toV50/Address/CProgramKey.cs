/*
 * Converts program-key entries from V79 to V50 objects. The collection overload converts each
 * entry in order with no filtering. The item overload sets defaults, copies by
 * CTransferByReflection in FieldToProp mode, then maps EditFlag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Address
{
    /// <summary>
    /// プログラムキー情報
    /// </summary>
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection 
                                    Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection DestColl 
                                    = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey sourceItem in sourceList)
            {
                DestColl.Add(Convert(sourceItem));
            }

            return DestColl;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey 
                                    Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey dest 
                                    = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey();
            dest.SetDefault(true);
            // ret refers to the same instance as dest, and the method goes on with dest after the
            // transfer. SetDefault runs first, so members the transfer does not set keep their
            // defaults.
            object ret = dest;
            CTransferByReflection.Transfer(source, ref ret, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped value replaces anything the
            // transfer wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
