/*
 * Converts V512s program keys into new V711 objects, one per source entry in source order, by
 * applying defaults and copying members by reflection, then mapping the edit flag.
 */
#region Using

using System;

using DV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DV512sAddressDevice = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DV711AddressDevice = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Address
{
    public class CProgramKey
    {
        #region メソッド

        /// <summary>
        /// プログラムキーコレクションの変換を行います
        /// </summary>
        /// <param name="sourceList">プログラムキーコレクション</param>
        public static DV711AddressDevice.CProgramKeyCollection Convert(DV512sAddressDevice.CProgramKeyCollection sourceList)
        {
            DV711AddressDevice.CProgramKeyCollection list = new DV711AddressDevice.CProgramKeyCollection();

            foreach (DV512sAddressDevice.CProgramKey obj in sourceList)
            {
                // Every entry is converted and none is filtered, so the output count equals the
                // input count.
                list.Add(CProgramKey.Convert(obj));
            }

            return list;
        }

        /// <summary>
        /// プログラムキーの変換を行います
        /// </summary>
        /// <param name="source">V512sプログラムキー</param>
        public static DV711AddressDevice.CProgramKey Convert(DV512sAddressDevice.CProgramKey source)
        {
            DV711AddressDevice.CProgramKey dest = new DV711AddressDevice.CProgramKey();

            dest.SetDefault(true);
            // dest is a class instance, so copy points at it and the reflection transfer fills
            // dest directly.
            object copy = dest;
            CTransferByReflection.Transfer(source, ref copy, CTransferByReflection.CopyMethod.PropToField);

            // Assigned after the transfer so the mapped flag overrides any value the copy left
            // there.
            dest.EditFlag = UnityToUnity.V512stoV711.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion
    }
}
