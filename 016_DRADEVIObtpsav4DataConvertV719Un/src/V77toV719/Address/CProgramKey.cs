/*
 * Converts version 77 program-key entries into version 719 entries. The collection overload
 * converts every source entry in order with no filtering. The entry overload starts from a default
 * target, copies fields by reflection and then maps the edit flag through CCommon.GetEditFlag. The
 * mapping runs after the transfer, so the mapped value is the one that remains.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Common;
using KCV = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
using KV = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V77toV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// 変更コレクションの作成
        /// </summary>
        /// <param name="sourceList">変更前コレクション</param>
        /// <returns>設定コレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKeyCollection sourceList)
        {
            // The result holds one converted entry per source entry, in source order.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection list = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey item in sourceList)
            {
                list.Add(Convert(item));
            }

            return list;

        }

        /// <summary>
        /// 変更対象の設定の作成
        /// </summary>
        /// <param name="source">変更元設定</param>
        /// <returns>変更対象の設定の作成</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest;
            dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            // Defaults are set before the transfer, so any field the transfer does not write keeps
            // its default value.
            dest.SetDefault(true);

            //移行先にリフレクションでコピー（戻り値を返せない場合）
            object obj = dest;
            // The method returns dest rather than obj, so the caller sees only the changes
            // Transfer makes to that same instance.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToField);

            //独自項目は個別にコピーを行う
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }


    }
}
