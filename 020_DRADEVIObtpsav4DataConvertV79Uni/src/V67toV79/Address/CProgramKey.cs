/*
 * Converts V67 program keys into V79 ones, creating one new object per source entry in source
 * order. Each entry is defaulted with SetDefault(true), filled by CTransferByReflection in
 * PropToField mode, and then given an edit flag mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79.Address
{
    /// <summary>
    /// プログラムキーを変換する
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 指定されたプログラムキーコレクションを変換する
        /// </summary>
        /// <param name="sourceList">変換元のプログラムキーコレクション</param>
        /// <returns>変換されたプログラムキーコレクション</returns>
        public static CProgramKeyCollection Convert(DataObjectV67.Device.Address.CProgramKeyCollection sourceList)
        {
            // A null sourceList throws when enumerated; no entry is filtered out.
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (DataObjectV67.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 指定されたプログラムキーを変換する
        /// </summary>
        /// <param name="source">変換元のプログラムキー</param>
        /// <returns>変換されたプログラムキー</returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV67.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            // Defaults are set first so anything the transfer leaves untouched keeps its default
            // value.
            dest.SetDefault(true);

            // dest is returned rather than cAddress, so the transfer has to fill the passed object
            // in place. The edit flag assigned after it replaces any flag the transfer copied.
            object cAddress = dest;
            DataConvertV79.UnityToUnity.CTransferByReflection.Transfer(
                source,
                ref cAddress,
                DataConvertV79.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);


            //編集フラグをV7.9⇔V7.6を比較して、場合に応じて変更
            dest.EditFlag = CCommon.GetEditFlag((DataObjectV67.Device.Common.CEnumDefine.EEditFlag)source.EditFlag);

            return dest;
        }
    }
}
