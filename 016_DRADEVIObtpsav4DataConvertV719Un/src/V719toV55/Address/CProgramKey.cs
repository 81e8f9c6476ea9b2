/*
 * Converts V719 program keys into V55 ones. The list overload converts every entry, keeping source
 * order. Each entry is defaulted with SetDefault(true), filled from the source through
 * CTransferByReflection using the FieldToProp method, and then given the edit flag mapped by
 * CCommon.GetEditFlag.
 */
using System;
using V719Entity = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V55Entity = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.Address
{
    /// <summary>
    /// プログラムキー変換用クラスです
    /// </summary>
    public class CProgramKey
    {
        #region Public Methods

        #region V55から開始した際に呼ばれるメソッド
        /// <summary>
        /// V719からV55に変換します
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns>変換済みのリスト</returns>
        public static V55Entity.CProgramKeyCollection Convert(V719Entity.CProgramKeyCollection sourceList)
        {
            V55Entity.CProgramKeyCollection dest = new V55Entity.CProgramKeyCollection();
            foreach (V719Entity.CProgramKey tmp in sourceList)
            {
                dest.Add(Convert(tmp));
            }
            return dest;
        }
        /// <summary>
        /// 要素の変換を行います
        /// </summary>
        /// <param name="source">元要素</param>
        /// <returns>変換済みの要素</returns>
        public static V55Entity.CProgramKey Convert(V719Entity.CProgramKey source)
        {
            //初期状態で編集フラグが Create となっているので
            //上書きを防ぐため、この様な処理になっています
            V55Entity.CProgramKey dest = new V55Entity.CProgramKey();
            dest.SetDefault(true);
            object c = dest;
            // dest is passed through an object variable because Transfer takes its target as a ref
            // object.
            CTransferByReflection.Transfer(source, ref c, CTransferByReflection.CopyMethod.FieldToProp);
            // Assigned after the transfer, so the mapped flag overrides any EditFlag value the
            // reflection copy set.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag); 
            return dest;
        }
        #endregion

        #endregion Public Methods
    }
}
