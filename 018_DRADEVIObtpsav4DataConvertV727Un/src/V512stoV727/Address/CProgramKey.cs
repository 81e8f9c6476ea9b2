/*
 * Converts V512s destination program keys into V727 program keys. Each target is given its
 * defaults by SetDefault(true), then filled by a property-to-field reflection copy from the
 * source, and finally receives the mapped edit flag. The collection overload converts every entry
 * in order with no filtering.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.Address
{
    /// <summary>
    /// 宛先プログラムキーの変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 宛先プログラムキーを変換して作成します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換した宛先情報</returns>
        public static CProgramKeyCollection Convert(DataObjectV512s.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source list gives an empty collection.
            CProgramKeyCollection ret = new CProgramKeyCollection();
            foreach(DataObjectV512s.Device.Address.CProgramKey source in sourceList)
            {
                ret.Add(Convert(source));
            }
            return ret;
        }

        /// <summary>
        /// プログラムキー情報をV727のプログラムキー情報に変換します
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後の変換先</returns>
        public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV512s.Device.Address.CProgramKey source) {
            DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();
            // Defaults are set first, so members the reflection copy does not reach keep them.
            dest.SetDefault(true);

            object destObject = dest;
            // Transfer takes a ref object, so only changes made to this same instance reach dest.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

            // 書換えフラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The edit flag assigned after the copy overrides any value the reflection copy set.
            return dest;
        }
    }
}
