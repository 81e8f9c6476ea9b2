// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.16.
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Common;

    using V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address;
    using V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter;

    using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
    using V716Common = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

    /// <summary>
    /// プログラムキー
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーの変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V53Address.CProgramKeyCollection Convert(V716Address.CProgramKeyCollection sourceList)
        {
            // One V5.3 entry is produced per source entry, in the same order, and an empty source
            // yields an empty collection.
            V53Address.CProgramKeyCollection destList = new V53Address.CProgramKeyCollection();

            foreach (V716Address.CProgramKey obj in sourceList)
            {
                destList.Add(Convert(obj));
            }

            return destList;
        }

        /// <summary>
        /// プログラムキーの変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V53Address.CProgramKey Convert(V716Address.CProgramKey source)
        {
            V53Address.CProgramKey dest = new V53Address.CProgramKey();
            dest.SetDefault(true);

            // dest is held in an object-typed local because the reflection helper takes its target
            // by ref, and a ref argument must match the parameter's type. The helper receives the
            // same instance that dest refers to.
            var convDest = (object)dest;
            CTransferByReflection.Transfer(source, ref convDest, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is set after the reflection transfer, so dest ends with the value from
            // CCommon.GetEditFlag even if the transfer also wrote an EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
