// Written from the V722toV31 copy of this class in DataConvertV722 (017), read as V7.16.
using V3Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V4Device = DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV31.Address {
    /// <summary>
    ///    プログラム
    /// </summary>
    public class CProgramKey {
        /// <summary>
        /// V4からV3へ変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V3Device.Address.CProgramKeyCollection Convert(V4Device.Address.CProgramKeyCollection sourceList) {
            // Builds a new V3 collection by converting every source program key through the
            // single-item Convert, in enumeration order; an empty source gives an empty
            // collection.
            V3Device.Address.CProgramKeyCollection changeList = new V3Device.Address.CProgramKeyCollection();
            foreach (V4Device.Address.CProgramKey source in sourceList) {
                changeList.Add(Convert(source));
            }
            return changeList;
        }

        /// <summary>
        /// V4からV3へ変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V3Device.Address.CProgramKey Convert(V4Device.Address.CProgramKey source) {
            V3Device.Address.CProgramKey dest = new V3Device.Address.CProgramKey();
            // Defaults are applied first, so V3 members that the reflection copy does not fill
            // keep the values SetDefault gives them.
            dest.SetDefault(true);

            //まず名前の形式を合わせつつCopy
            object wkDest = dest;
            // Transfer takes its target as a ref object, hence the object-typed local. The method
            // then keeps working with dest, so it relies on Transfer filling that same instance
            // with the source's field values.
            CTransferByReflection.Transfer(source, ref wkDest, CTransferByReflection.CopyMethod.FieldToProp);
			
			// Set after the reflection copy, so the GetEditFlag result replaces any EditFlag value
			// the transfer may have written.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
