/*
 * Converts V6.6s program keys to V7.27. The collection overload converts every key in order with
 * no filtering. Each item starts from SetDefault(true) and receives the source members through a
 * reflection copy into dest. EditFlag is then replaced by the value mapped through
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66stoV727.Address
{
    using System;
    using DataObjectV66s      = DRADEVIO.bt.psa.v4.DataObjectV66s;
    using DataObjectV727      = DRADEVIO.bt.psa.v4.DataObjectV727;
    using DataConvertV727     = DRADEVIO.bt.psa.v4.DataConvertV727;

    /// <summary>変換クラス（プログラムキー）</summary>
    public  class CProgramKey
    {
        /// <summary>変換処理（プログラムキーコレクションデータ）</summary>
        /// <param name="sourceList">変換前コレクションデータ</param>
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV66s.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV727.Device.Address.CProgramKeyCollection retList = new DataObjectV727.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV66s.Device.Address.CProgramKey item in sourceList)
            {
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>変換処理（プロクラムキーアイテムデータ）</summary>
        /// <param name="source">変換前データ</param>
        public static DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV66s.Device.Address.CProgramKey source)
        {
            DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();
            dest.SetDefault(true);

            // sourceWork refers to the same object as dest, and dest is what gets returned, so the
            // result depends on Transfer filling that object in place.
            object sourceWork = dest;
            CTransferByReflection.Transfer(source, ref sourceWork, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = DataConvertV727.UnityToUnity.V66stoV727.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
