/*
 * Converts V345 program key entries into new V719 ones. The collection overload converts each
 * entry in order with no filtering. The single-entry overload resets defaults on a new object,
 * copies source properties onto its fields by reflection and then sets the edit flag through
 * CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Address
{
    public class CProgramKey 
    {
        /// <summary>
        /// プログラムワンタッチ情報のリスト設定。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムワンタッチ情報設定。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            //処理モードはAddとする
            dest.SetDefault(true);
            //フィールドの自動変換を行う
            object objData = dest;
            // The method returns dest rather than objData. The edit flag is written after the
            // transfer, so its value is the one kept.
            CTransferByReflection.Transfer(source, ref objData, CTransferByReflection.CopyMethod.PropToField);

            //差分更新フラグ
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
