/*
 * Converts program key entries into the newer form, making one new object for each source in
 * source order, without filtering. Each target is set to defaults, filled from the source by the
 * CTransferByReflection copy, and then given the edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using CollectionV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using CollectionV67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V67toV727.Address
{
    /// <summary>
    /// プログラム短縮クラスです。
    /// </summary>
    public class CProgramKey
    {
        #region メソッド

        /// <summary>
        /// 指定したプログラム短縮クラスのリストを変換します。
        /// </summary>
        /// <param name="sourceList">本バージョンのプログラム短縮クラスのリスト</param>
        /// <returns>変換した15.7のプログラム短縮クラスのリスト</returns>
        public static CollectionV727.CProgramKeyCollection Convert(CollectionV67.CProgramKeyCollection sourceList)
        {
            CollectionV727.CProgramKeyCollection _DestinationList = new CollectionV727.CProgramKeyCollection();

            // A null list makes this foreach throw, and an empty list gives an empty new
            // collection.
            foreach (CollectionV67.CProgramKey _Source in sourceList)
            {
                _DestinationList.Add(Convert(_Source));
            }

            return _DestinationList;
        }

        /// <summary>
        /// 指定したプログラム短縮クラスを変換します。
        /// </summary>
        /// <param name="source">本バージョンのプログラム短縮クラスのリスト</param>
        /// <returns>変換した15.7のプログラム短縮クラス</returns>
        public static CollectionV727.CProgramKey Convert(CollectionV67.CProgramKey source)
        {
            CollectionV727.CProgramKey _Destination = new CollectionV727.CProgramKey();
            // Defaults are set before the reflection copy and EditFlag is assigned after it, so
            // the mapped flag is always the final value.
            _Destination.SetDefault(true);
            object _obj = _Destination;
            // Transfer takes its target by ref as object, which is why the object-typed variable
            // is used here; the copy runs in PropToField mode.
            CTransferByReflection.Transfer(source, ref _obj, CTransferByReflection.CopyMethod.PropToField);

            // 変更状態設定
            _Destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return _Destination;
        }
        #endregion
    }
}
