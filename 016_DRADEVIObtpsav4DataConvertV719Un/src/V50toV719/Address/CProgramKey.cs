/*
 * Converts V50 program-key entries into V719 ones, creating one new entry per source in source
 * order with no filtering. Each entry is set to its defaults, filled by the reflection transfer
 * and then given the edit flag mapped by CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Common;
using AddressV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
using Add_v50_commn = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using AddressV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using Add_v719_commn = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// V50CProgramKeyCollectionをV719CProgramKeyCollectionヘ変換する
        /// </summary>
        /// <param name="sourceList">V50CProgramKeyCollection entity</param>
        /// <returns>V719CProgramKeyCollection entity</returns>
        public static AddressV719.CProgramKeyCollection Convert(AddressV50.CProgramKeyCollection sourceList)
        {
            AddressV719.CProgramKeyCollection ret = new AddressV719.CProgramKeyCollection();

            foreach (AddressV50.CProgramKey item in sourceList)
            {
                ret.Add(Convert(item));
            }
            return ret;
        }
        /// <summary>
        /// V50CProgramKeyをV719CProgramKeyヘ変換する
        /// </summary>
        /// <param name="source">V50CProgramKey entity</param>
        /// <returns>V719CProgramKey entity</returns>
        public static AddressV719.CProgramKey Convert(AddressV50.CProgramKey source)
        {
            AddressV719.CProgramKey dest = new AddressV719.CProgramKey();
            // Defaults are set first so fields the transfer leaves untouched keep their default
            // values; objDest points at the same object as dest, so the transfer's writes show up
            // in dest.
            dest.SetDefault(true);
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
            // Assigned last so the mapped flag wins over any value the transfer put in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
