/*
 * Converts V612 program keys into V711 program keys. The collection Convert passes every key, in
 * source order, to the single-item Convert. That method starts each target from its defaults,
 * copies the source into it by reflection with CTransferByReflection, and then sets the edit flag
 * mapped from the source flag.
 */
using System;

using DEF612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DEF711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using CPKCollection612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection;
using CPKCollection711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection;
using CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V612toV711.Address
{
    /// <summary>
    ///  プログラムキーのコンバートクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// V612 CProgramKeyCollection => CCProgramKeyCollection
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>v711形式</returns>
        public static CPKCollection711 Convert(CPKCollection612 sourceList)
        {
            CPKCollection711 destList = new CPKCollection711();

            foreach (DEF612.CProgramKey source in sourceList)
            {
                // An empty source gives an empty list, and nothing is filtered out.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 単一のコンバート方法
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>v711形式</returns>
        public static DEF711.CProgramKey Convert(DEF612.CProgramKey source)
        {
            DEF711.CProgramKey dest = new DEF711.CProgramKey();
            dest.SetDefault(true);
            // The method returns dest, not destObj, so the result carries the transferred values
            // only as far as Transfer fills the object it was given.
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer, so the mapped value replaces anything the
            // transfer wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
