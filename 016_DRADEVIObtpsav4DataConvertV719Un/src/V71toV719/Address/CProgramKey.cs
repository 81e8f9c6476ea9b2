/*
 * Converts V71 program key entries into V719 ones, one for one and in source order. Each entry
 * gets default values, then a reflection-based property-to-field transfer from the source, then an
 * EditFlag replaced by the CCommon.GetEditFlag mapping.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address
{
    public class CProgramKey
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV71.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new CProgramKeyCollection();
            foreach (DataObjectV71.Device.Address.CProgramKey source in sourceList)
                destList.Add(Convert(source));
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV71.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();

            //デフォルト値を入れた場合、転記してソースのデータが見つからなかったら、デフォルトのままにする
            dest.SetDefault(true); // AppCompatibleClass内部でデフォルト値を生成して値がなかった場合に自動で入る
            
            // Transfer takes its destination as ref object, so dest is handed over through an
            // object-typed variable; the method returns dest, not destAsObj.
            object destAsObj = dest;//戻り値を書き込むように、オブジェクトに登録する
            CTransferByReflection.Transfer(source, ref destAsObj, CTransferByReflection.CopyMethod.PropToField);

            //プロパティ参照で値再取得し値を強制的に変更
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // The EditFlag set just above overrides whatever value the reflection transfer wrote.
            return dest;
        }
    }
}
