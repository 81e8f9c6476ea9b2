/*
 * Converts V719 program keys to V61 one by one, keeping their count and enumeration order. Each
 * destination is set up with SetDefault(true) and then filled by a field-to-property reflection
 * copy from the source. It is then given an edit flag mapped through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Address
{
    /// <summary>
    /// プログラムキーを変換する。（V719→V61）
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーを変換する
        /// </summary>
        /// <param name="sourceList">変換元プログラムキーリスト</param>
        /// <returns>変換後プログラムキーリスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return (destList);
        }

        /// <summary>
        /// PROGは内部プログラム(プログラム番号：K000～K999)であり、そのまま増減なしでコピー
        /// </summary>
        /// <param name="source">変換元PGキー</param>
        /// <returns>変換後PGキー</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey();

            //デフォルト値設定
            dest.SetDefault(true);

            //コピー
            object destObject = dest;
            // The destination is passed as an object by ref, but the edit flag and the return
            // value use dest, not destObject. The copied data reaches the caller only if Transfer
            // fills the instance it was given.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the copy so the mapped flag overrides whatever the reflection step wrote
            // to EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Common.CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }
    }
}
