/*
 * Converts V52 program keys to V79. The collection overload converts every entry in order, with no
 * filtering. The item overload starts from SetDefault(true) defaults, copies the source values by
 * reflection with CTransferByReflection, and then maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Common;
using V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address;
using V79ProgramKey = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Address
{
    /// <summary>
    /// プログラムキーを変換するクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーコレクションを変換して取得する
        /// </summary>
        /// <param name="sourceList">変換するプログラムキーのコレクション</param>
        /// <returns>変換して作成したプログラムキーのコレクション</returns>
        public static CProgramKeyCollection Convert(V52.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty collection. A null source throws when foreach
            // enumerates it.
            CProgramKeyCollection resultList = new CProgramKeyCollection();

            foreach (V52.CProgramKey source in sourceList)
            {
                resultList.Add(Convert(source));
            }

            return resultList;
        }

        /// <summary>
        /// プログラムキーを変換する
        /// </summary>
        /// <param name="source">変換するプログラムキー</param>
        /// <returns>変換して作成したプログラムキー</returns>
        public static V79ProgramKey Convert(V52.CProgramKey source)
        {
            V79ProgramKey dest = new V79ProgramKey();
            dest.SetDefault(true);

            // 転送サイズの最適化を行うため
            // プロパティの値をフィールドに格納する
            // 格納時に、ディープコピーを行う
            // Listはインスタンス化されるが、中身が空であれば、
            // シリアライズの時点でNullとなる
            object o = (object)dest;
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer, so the translated V79 flag overrides any value the
            // reflection copy wrote into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
