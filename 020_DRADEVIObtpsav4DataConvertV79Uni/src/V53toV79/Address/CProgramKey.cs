/*
 * Converts V53 program key entries into V79 CProgramKey objects, either a whole list or a single
 * entry, keeping every entry in order. Each entry is given default values and then filled by a
 * reflection copy from the source through CTransferByReflection. Its edit flag is then set through
 * CCommon.GetEditFlag, which overrides any flag the copy wrote.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.Address
{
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
        public static V79.Address.CProgramKey Convert(V53.Address.CProgramKey source)
        {
            V79.Address.CProgramKey dest = new V79.Address.CProgramKey();
            // Defaults come first, so any members the reflection copy leaves untouched still hold
            // their V79 default values.
            dest.SetDefault(true);

            object work = dest;
            CTransferByReflection.Transfer(source, ref work, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
