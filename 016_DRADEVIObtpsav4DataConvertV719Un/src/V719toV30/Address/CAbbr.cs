// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.19.
using System;

using nV719obj = DRADEVIO.bt.psa.v4.DataObjectV719;
using nV31obj = DRADEVIO.bt.psa.v3.DataObjectV31;
using nV30obj = DRADEVIO.bt.psa.v3.DataObjectV30;
using V31 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.Address
{
    /// <summary>
    /// V719abbr-->V30abbr変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 文字列クラスにあるデータをリストにもつリストの生成
        /// </summary>
        /// <param name="sourceList">変換元List</param>
        /// <returns>データ変換成功時CAbbrCollection/失敗nullを返却</returns>
        public static nV30obj.Device.Address.CAbbrCollection CreateCollection(nV719obj.Device.Address.CAbbrCollection sourceList)
        {
            // The collection is converted in two steps: V7.19 is first turned into V3.1 by the V31
            // converter, and that result is then turned into V3.0 by the V30 converter. The
            // intermediate V3.1 collection is not kept.
            return V30.Address.CAbbr.CreateCollection(V31.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// 文木クラスにあるデータをリストにもつリストの生成
        /// （既存のリストのデータを上書きする形になります）
        /// </summary>
        /// <param name="sourceList">変換元List</param>
        /// <param name="destList">変換先List</param>
        /// <param name="intStartIndex">変換先List開始Index</param>
        /// <returns>変換した件数を返却</returns>
        public static int MoveCollection(nV719obj.Device.Address.CAbbrCollection sourceList, ref nV30obj.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The whole source is converted to V3.1 first. After that, the V30 MoveCollection
            // writes into destList from intStartIndex, and its count is returned unchanged.
            return V30.Address.CAbbr.MoveCollection(V31.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// 1件のデータを変換
        /// </summary>
        /// <param name="source">変換元クラス</param>
        /// <param name="dest">変換先クラス</param>
        /// <returns>変換処理成功時CAbbr/失敗nullを返却</returns>
        public static nV30obj.Device.Address.CAbbr ConvertItem(nV719obj.Device.Address.CAbbr source, ref nV30obj.Device.Address.CAbbr dest)
        {
            // item starts as null, so the V31 step creates the intermediate V3.1 CAbbr. The V30
            // step then fills dest through the ref parameter.
            nV31obj.Device.Address.CAbbr item = null;
            return V30.Address.CAbbr.ConvertItem(V31.Address.CAbbr.ConvertItem(source, ref item), ref dest);
        }

        /// <summary>
        /// CAbbrCollection間での変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns></returns>
        public static nV30obj.Device.Address.CAbbrCollection Convert(nV719obj.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this conversion goes straight from V7.19 to V3.0 through
            // reflection, one new item for each source entry, in source order.
            nV30obj.Device.Address.CAbbrCollection convertList = new nV30obj.Device.Address.CAbbrCollection();
            foreach (nV719obj.Device.Address.CAbbr sourceItem in sourceList)
            {
                convertList.Add(Convert(sourceItem));
            }
            return convertList;
        }

        /// <summary>
        /// CAbbr間での変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        public static nV30obj.Device.Address.CAbbr Convert(nV719obj.Device.Address.CAbbr source)
        {
            nV30obj.Device.Address.CAbbr dest = new nV30obj.Device.Address.CAbbr();
            // Defaults are set before the reflection copy, so any V3.0 property that no source
            // field matches keeps its default value.
            dest.SetDefault(true);
            object temp = dest;

            // 互換性を残す為に対象プロパティを引き継がせる
            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is set after the reflection copy, so the mapped value overrides
            // anything the copy may have written to EditFlag.
            dest.EditFlag = UnityToUnity.V719toV30.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
