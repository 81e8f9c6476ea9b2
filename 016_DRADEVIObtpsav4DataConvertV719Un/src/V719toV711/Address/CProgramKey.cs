/*
 * Converts program key entries from V719 to V711 by reflection. Each entry starts from V711
 * defaults, receives the source's fields through a field-to-field transfer and then gets its
 * translated edit flag. Every source entry is kept, in order.
 */
using System;
using V719Address = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V711Address = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV711.Address
{
    /// <summary>
    /// ファンクショナルキークラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// ファンクショナルキーの変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V711Address.CProgramKeyCollection Convert(V719Address.CProgramKeyCollection sourceList)
        {
            V711Address.CProgramKeyCollection returnList = new V711Address.CProgramKeyCollection();
            foreach (V719Address.CProgramKey item in sourceList)
            {
                returnList.Add(Convert(item));
            }
            return returnList;
        }

        /// <summary>
        /// ファンクショナルキーの変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V711Address.CProgramKey Convert(V719Address.CProgramKey source)
        {
            V711Address.CProgramKey dest = new V711Address.CProgramKey();
            dest.SetDefault(true);
            object transferDest = dest;
            CTransferByReflection.Transfer(source, ref transferDest, CTransferByReflection.CopyMethod.FieldToField);
            // Set after the transfer so the translated V711 flag is the final value rather than
            // anything the reflection copy wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
