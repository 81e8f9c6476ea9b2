/*
 * Converts V63 program-key entries into V719 entries, producing one output per input in the same
 * order. Each entry starts from defaults. Its data is copied by reflection in PropToField mode,
 * and its edit flag is then remapped through the common V63 helper.
 */
using System;
using System.Text;

using V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using CV63 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Address
{
    /// <summary>
    /// プログラムキー情報クラス
    /// </summary>
    public class CProgramKey
    {
        #region 2013.09.10 V63-V713 メソッド追加

        /// <summary>コレクションの変換</summary>
        /// <param name="sourceList">変換対象のコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static V719.Address.CProgramKeyCollection Convert(V63.Address.CProgramKeyCollection sourceList)
        {
            V719.Address.CProgramKeyCollection res = new V719.Address.CProgramKeyCollection();
            foreach (V63.Address.CProgramKey ite in sourceList)
            {
                res.Add(CProgramKey.Convert(ite));
            }
            return res;
        }

        /// <summary>アイテムの変換</summary>
        /// <param name="source">変換対象のアイテム</param>
        /// <returns>変換後のアイテム データコピー用</returns>
        public static V719.Address.CProgramKey Convert(V63.Address.CProgramKey source)
        {
            V719.Address.CProgramKey destination = new V719.Address.CProgramKey();
            // Defaults come first so members left unwritten by the reflection copy keep their
            // default values.
            destination.SetDefault(true);
            object objdest = destination;
            CTransferByReflection.Transfer(source,ref objdest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer so the mapped edit flag overrides any value the reflection
            // copy wrote.
            destination.EditFlag = CV63.GetEditFlag(source.EditFlag);
            /*変換による補正はなし*/
            return destination;
        }

        #endregion
    }
}
