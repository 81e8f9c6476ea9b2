/*
 * Converts V41 program-key entries into V719 entries. The collection overload maps each source
 * entry in order through the single-item Convert, without filtering. Each item starts from
 * SetDefault(true) and has its values copied by reflection from source properties into target
 * fields. The edit flag is then mapped separately.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV41;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.Address
{
    /// <summary>
    /// プログラムキークラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CProgramKeyCollection Convert(V41.Device.Address.CProgramKeyCollection sourceList)
        {
            V719.Device.Address.CProgramKeyCollection destList = new V719.Device.Address.CProgramKeyCollection();

            foreach (V41.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Device.Address.CProgramKey Convert(V41.Device.Address.CProgramKey source)
        {
            V719.Device.Address.CProgramKey n = new V719.Device.Address.CProgramKey();

            n.SetDefault(true);
            // The transfer takes the target as a ref object, so the entry is boxed as object here;
            // n still refers to the same instance afterwards.
            object target = n;
            DataConvertV719.UnityToUnity.CTransferByReflection
                .Transfer(source, ref target, DataConvertV719.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is written after the reflection copy so the mapped V719 value wins
            // over whatever the transfer put in that member.
            n.EditFlag = DataConvertV719.UnityToUnity.V41toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return n;
        }
    }
}
