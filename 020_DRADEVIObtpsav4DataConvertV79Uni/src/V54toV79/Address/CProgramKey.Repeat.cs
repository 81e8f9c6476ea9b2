/*
 * Converts V54 program-key entries into new V79 ones, one at a time or as a whole collection in
 * source order without filtering. Each entry is set to defaults with SetDefault(true), filled
 * through CTransferByReflection using the PropToField method, and then given the V79 edit flag
 * that CCommon.GetEditFlag maps from the source, overriding whatever the transfer left in that
 * member.
 */
using System;
//BugNo.C1-0002 Add Start 2009/07/08
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Common;
//BugNo.C1-0002 Add End

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Address
{
    public class CProgramKey
    {
        #region Convert


        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey _Source in sourceList)
            {
                _Dest.Add(Convert(_Source));
            }
            return _Dest;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey Convert(
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey();
            _Dest.SetDefault(true);

            // Held as object because the transfer's ref parameter is object-typed; _Dest, not obj,
            // is returned.
            object obj = _Dest;

            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            //BugNo.C1-0002 Add Start 2009/07/08
            _Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //BugNo.C1-0002 Add End

            return _Dest;
        } 
        #endregion
    }
}
