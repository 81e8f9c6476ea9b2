/*
 * Converts V421 program keys into V719 ones. The collection overload converts each key in source
 * order. The single-key overload defaults a new object, copies members by reflection, then maps
 * the edit flag, the same pattern as CAbbr.Convert.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Address
{
    /// <summary>
    ///     CProgramKey
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        ///     プログラムキーを変換
        /// </summary>
        /// <returns>プログラムキー</returns>
        /// <remarks>
        /// V04のプログラムキー、プログラムキーリストにより、
        ///     プログラムキー、プログラムキーリストを作成（※アドレス帳があれば、テンプレート）
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(CProgramKeyCollection sourceList)
        {
            // Every key is converted and none is filtered out, so an empty source gives an empty
            // collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }
            return destList;
        }
        /// <summary>
        ///     プログラムキーを変換
        /// </summary>
        /// <returns>プログラムキー</returns>
        /// <remarks>
        /// V04のプログラムキー、プログラム
        ///     プログラムキー、プログラムキーリストを作成（※アドレス帳があれば、テンプレート）
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            // Defaults come first, so the reflection copy overrides them wherever it writes.
            dest.SetDefault(true);

            object temp = dest;
            // dest is used after the call, so the result holds only what Transfer writes into this
            // same instance.
            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.PropToField);


            // Setting EditFlag after the transfer ensures the mapped V719 value replaces anything
            // the copy wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
