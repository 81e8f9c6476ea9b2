/*
 * Converts V401 program keys into V727 ones. The collection overload converts every entry in
 * order. Each entry is built from defaults, then filled by a reflection-based transfer of
 * same-named members, and then given an edit flag mapped by CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Address
{
    /// <summary>
    /// V4A(V401)→V4B(V727)変換クラス(CProgramKey)
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// V4AlphaのCProgramKeyCollectionからCProgramKeyCollectionに変換する
        /// </summary>
        /// <param name="_oSourceList">V4AlphaのCProgramKeyCollection</param>
        /// <returns>V5のCProgramKeyCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection Convert( DataObjectV401.Device.Address.CProgramKeyCollection _oSourceList )
        { 
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection _oDestList = 
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach ( DataObjectV401.Device.Address.CProgramKey _oSource in _oSourceList ) 
            {
                // No entries are filtered, so the result has the same count and order as the
                // source.
                _oDestList.Add( Convert( _oSource ) );
            }

            return _oDestList;
        }

        /// <summary>
        /// V4AlphaのCProgramKeyからCProgramKeyに変換する
        /// </summary>
        /// <param name="_oSource">V4AlphaのCProgramKey</param>
        /// <returns>V5のCProgramKey</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey Convert( DataObjectV401.Device.Address.CProgramKey _oSource )
        { 
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey _oDest = 
                new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey();
            _oDest.SetDefault(true);          //デフォルト値を設定しておく(初期値として情報を持っている場合があるため)

            // 同名プロパティをコピーする
            object _oDest_Parent1 = _oDest;
            // The target goes through an object variable because the transfer takes an object by
            // ref. The edit flag is set afterwards, so the mapped value replaces anything the
            // transfer wrote there.
            CTransferByReflection.Transfer( _oSource, ref _oDest_Parent1, CTransferByReflection.CopyMethod.PropToField );
            
            // 編集フラグ
            _oDest.EditFlag = CCommon.GetEditFlag(_oSource.EditFlag);

            return _oDest;

        }
    }
}
