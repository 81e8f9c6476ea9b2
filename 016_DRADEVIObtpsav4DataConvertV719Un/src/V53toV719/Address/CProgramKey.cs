// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.Address
{
    /// <summary>
    /// Converts V53 program key entries into V719 entries by reflection copy.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 単属性列の変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CProgramKeyCollection Convert(V53.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (V53.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 単属性の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Address.CProgramKey Convert(V53.Address.CProgramKey source)
        {
            V719.Address.CProgramKey dest = new V719.Address.CProgramKey();
            dest.SetDefault(true);

            object work = dest;
            // The copy runs onto an object that already has defaults set, so fields with no source
            // counterpart keep their default values.
            CTransferByReflection.Transfer(source, ref work, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
