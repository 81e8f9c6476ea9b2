/*
 * Converts program-key entries from V4.01 into V7.19 data objects, creating one new object per
 * source entry in source order with no filtering. Each entry gets SetDefault first, then a
 * reflection transfer from the source, then the edit flag mapped through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V401toV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="sourceList">プログラムキーアドレス帳情報</param>
        /// <returns>プログラムキーアドレス帳情報</returns>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV401.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV401.Device.Address.CProgramKey sourceItem in sourceList)
            {
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }
        /// <summary>
        /// ソースの値を変換のうえデスティネーションを作成します
        /// </summary>
        /// <param name="source">プログラムキー</param>
        /// <returns>プログラムキー</returns>
        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV401.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey dest = new DataObjectV719.Device.Address.CProgramKey();
            // The defaults come first so that the transfer and the EditFlag assignment can
            // override them.
            dest.SetDefault(true);
            // 直接代入できないプロパティについて変換する
            {
                object oDest = dest;
                // The result is read from dest, which is the same instance as oDest unless
                // Transfer assigns a different object to oDest.
                CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);
            }
            // Set last so the mapped flag replaces whatever the transfer wrote.
            dest.EditFlag = V401toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
