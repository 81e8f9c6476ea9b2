/*
 * Converts V422 program-key entries into V77 ones. The collection overload converts each source
 * entry in order, with no filtering, through the item overload. That overload sets defaults on a
 * new V77 entry and copies source properties onto its fields by reflection. It then sets the edit
 * flag from the mapped source flag, so that flag overrides whatever the transfer wrote.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V422toV77.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// 新着番号変換処理
        /// </summary>
        /// <param name="sourceList">変換元となるアイテム</param>
        /// <returns>変換後のアイテム</returns>
        public static V77.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source yields an empty collection, and a null source throws when the
            // foreach starts.
            V77.Device.Address.CProgramKeyCollection returnItem = new V77.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey source in sourceList)
            {
                returnItem.Add(CProgramKey.Convert(source));
            }

            return returnItem;
        }

        /// <summary>
        /// アイテムを変換する
        /// 通常使用しないで下さい。
        /// </summary>
        /// <param name="source">変換元となるアイテム</param>
        /// <returns> Automaticredialing新着番号用更新データ</returns>
        public static V77.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CProgramKey source)
        {
            V77.Device.Address.CProgramKey returnItem = new V77.Device.Address.CProgramKey();
            returnItem.SetDefault(true);

            // convertBase refers to the same object as returnItem, typed as object for the ref
            // parameter, so the transferred values land in returnItem.
            object convertBase = returnItem;

            CTransferByReflection.Transfer(source, ref convertBase, CTransferByReflection.CopyMethod.PropToField);

            returnItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnItem;
        }
    }
}
