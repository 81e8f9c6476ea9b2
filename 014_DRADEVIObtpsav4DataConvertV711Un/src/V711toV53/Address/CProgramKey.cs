/*
 * Converts V711 program key entries to the V53 model. The collection overload converts each entry
 * in order into a new collection. The item overload copies properties by reflection onto a
 * defaulted V53 object, then maps the edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Address
{

    public class CProgramKey
    {

        /// <summary>
        /// プログラムキー設定をUnity用に変換する
        /// </summary>
        /// <param name="sourceList">取り込み元</param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {

            DataObjectV53.Device.Address.CProgramKeyCollection dest = new DataObjectV53.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV711.Device.Address.CProgramKey it in sourceList)
            {
                dest.Add(Convert(it));
            }

            return dest;

        }

        /// <summary>
        /// 個別変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV53.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
        {

            object objDest = default(object);
            DataObjectV53.Device.Address.CProgramKey dest = new DataObjectV53.Device.Address.CProgramKey();
            //defaultをセットする
            dest.SetDefault(true);
            // 共通項目をコピーする
            objDest = dest;
            // objDest points at the same object as dest. The method returns dest, so only the
            // changes Transfer makes to that object reach the result.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToProp);
            //変更フラグをコピー
            dest.EditFlag = DataConvertV711.UnityToUnity.V711toV53.Common.CCommon.GetEditFlag(source.EditFlag);

            // The edit flag is set after the transfer, so the result carries the value mapped by
            // GetEditFlag.
            return dest;

        }

    }

}
