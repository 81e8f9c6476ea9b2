/*
 * Converts V511s program-key entries into V727 ones, singly or as a whole collection kept in
 * source order with no filtering. Each entry is set to defaults, filled by a reflection-based
 * transfer from the source, and then given the edit flag translated by CCommon.GetEditFlag.
 */
using System;

using DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV511s = DRADEVIO.bt.psa.v4.DataObjectV511s;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Common;
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727.Address
{
    public class CProgramKey
    {
        public static DataObjectV72.Device.Address.CProgramKeyCollection Convert(DataObjectV511s.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV72.Device.Address.CProgramKeyCollection oDestList = new DataObjectV72.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV511s.Device.Address.CProgramKey oItem in sourceList)
            {
                oDestList.Add(Convert(oItem));
            }

            return oDestList;
        }

        public static DataObjectV72.Device.Address.CProgramKey Convert(DataObjectV511s.Device.Address.CProgramKey source)
        {
            DataObjectV72.Device.Address.CProgramKey oDest = new DataObjectV72.Device.Address.CProgramKey();
            oDest.SetDefault(true);

            //Attention! CTransferByReflectionを使ってCloneを行う場合は、一時オブジェクトに取らないとエラーが発生する
            object oTarget = oDest;
            CTransferByReflection.Transfer(source, ref oTarget, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer, so the translated flag replaces whatever the transfer may
            // have written there.
            oDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return oDest;
        }
    }
}
