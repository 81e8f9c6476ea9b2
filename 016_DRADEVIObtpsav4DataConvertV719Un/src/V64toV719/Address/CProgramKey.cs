// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address
{
    using System;

    /// <summary>
    /// Converts V64 program keys into V719 ones through the reflection copy.
    /// </summary>
    public class CProgramKey
    {
        #region staticメソッドの定義

        //--------------------------------------------------------------------------
        //アドレス帳プログラムキーデータのコレクションをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳プログラムキーデータのコレクションをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert
            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKeyCollection sourceList)
        {
            // A new V719 collection is always returned, so the source collection is only read; an
            // empty source gives an empty result.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection ret =
                new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();

            // Items are converted one at a time in enumeration order, so the result keeps the
            // source order and count.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKey item in sourceList)
            {
                ret.Add(Convert(item));
            }
            return ret;
        }

        //--------------------------------------------------------------------------
        //アドレス帳プログラムキーデータをバージョンアップ変換し渡す
        //--------------------------------------------------------------------------
        /// <summary>
        /// アドレス帳プログラムキーデータをバージョンアップ変換し渡す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert
                            (DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey ret =
                new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();

            // Defaults are set first so that any V719 member the reflection copy does not fill
            // keeps its default value.
            ret.SetDefault(true);

            // Transfer takes its target by ref as an object, so the new key is held in an object
            // variable; the method still returns ret, not retSource.
            object retSource = ret;

            CTransferByReflection.Transfer(source, ref retSource, CTransferByReflection.CopyMethod.PropToField);

            // This runs after the transfer, so the mapped edit flag is the value the result keeps,
            // whatever the copy wrote there.
            ret.EditFlag = UnityToUnity.V64toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }

        #endregion
    }
}
