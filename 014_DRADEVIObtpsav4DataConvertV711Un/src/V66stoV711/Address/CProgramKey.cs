/*
 * Converts program-key entries from the V66s model to V711. The list method converts each entry in
 * source order with no filtering. Each entry starts from V711 defaults, is filled by
 * CTransferByReflection in PropToField mode, and then gets its edit flag mapped through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Common;
using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV66s = DRADEVIO.bt.psa.v4.DataObjectV66s;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// プログラムKey情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="sourceList">宛先情報(Device内)</param>
        /// <returns>宛先情報II</returns>
        public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(
                        DataObjectV66s.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV711.Device.Address.CProgramKeyCollection dest
                = new DataObjectV711.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV66s.Device.Address.CProgramKey source in sourceList)
            {
                dest.Add(CProgramKey.Convert(source));
            }

            return dest;
        }

        /// <summary>
        /// プログラムKey情報I情報(Device内)を宛先情報IIへ変換します。
        /// </summary>
        /// <param name="source">プログラムKey情報I情報(Device内)</param>
        /// <returns>プログラムKey情報II</returns>
        public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV66s.Device.Address.CProgramKey source)
        {
            DataObjectV711.Device.Address.CProgramKey dest 
                        = new DataObjectV711.Device.Address.CProgramKey();
            // Defaults come first, so values written by the transfer replace them and members the
            // transfer does not reach keep their defaults.
            dest.SetDefault(true);

            // Transfer takes its target as ref object, so the new entry is passed through this
            // object-typed local.
            object objTrans = (object)dest;
            CTransferByReflection.Transfer(source, ref objTrans, CTransferByReflection.CopyMethod.PropToField);
            
            // Mapped after the transfer, so this V711 flag is the final EditFlag value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
