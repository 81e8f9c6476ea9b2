/*
 * Converts V50 address program keys into V727 ones. Each key gets a new defaulted V727 object, the
 * source is copied onto it by reflection, and the edit flag is mapped through CCommon.GetEditFlag
 * last. The collection overload does this for every entry in source order, with no filtering.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address
{
    /// <summary>
    /// アドレスプログラムキーに関するデータ変換を提供するクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// アドレスプログラムキーコレクションのV50からV727への変換
        /// </summary>
        /// <param name="sourceList">変換元アドレスプログラムキーコレクション</param>
        /// <returns>変換したアドレスプログラムキーコレクション</returns>
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV50.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV727.Device.Address.CProgramKeyCollection list = new DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV50.Device.Address.CProgramKey source in sourceList)
            {
                list.Add(Convert(source));
            }

            return list;
        }


        /// <summary>
        /// アドレスプログラムキーのV50からV727への変換
        /// </summary>
        /// <param name="source">変換元アドレスプログラムキー</param>
        /// <returns>変換したアドレスプログラムキー</returns>
        public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV50.Device.Address.CProgramKey source)
        {
            DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();

            dest.SetDefault(true);
            object obj = dest;
            // obj aliases dest as an object because Transfer takes its target by reference that
            // way; the method returns dest.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // Setting EditFlag after the transfer keeps the mapped value, whatever the transfer
            // wrote to that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
