/*
 * Converts V66s program-key entries to V716 entries in source order, with no filtering. Each
 * target is first set to its defaults and then filled by a reflective copy from source properties
 * to target fields. Its edit flag is mapped and assigned after that copy, so it replaces whatever
 * the transfer wrote. Fields the transfer does not reach keep their defaults.
 */
using System;
using V66sAddress = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V66stoV716.Address

{
    public class CProgramKey
    {
        #region 変換処理-DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address  
        public static V716Address.CProgramKeyCollection Convert(V66sAddress.CProgramKeyCollection sourceList)
        {
            V716Address.CProgramKeyCollection destList = new V716Address.CProgramKeyCollection();
            foreach (V66sAddress.CProgramKey abbr in sourceList)
            {
                destList.Add(Convert(abbr));
            }
            return destList;
        }
        public static V716Address.CProgramKey Convert(V66sAddress.CProgramKey source)
        {
            V716Address.CProgramKey dest = new V716Address.CProgramKey();

            dest.SetDefault(true);
            object Dest = dest;
            CTransferByReflection.Transfer(source, ref Dest, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
