/*
 * Converts V421 program-key entries into V79 entries one to one, keeping list order, with no
 * filtering. Each entry is built from SetDefault(true) and then a reflection transfer from the
 * source. The edit flag is then set through CCommon.GetEditFlag, so the mapped value replaces
 * anything the transfer wrote.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// 旧バージョンデータ用のデータCollection構造から、v79データを生成します
        /// </summary>
        /// <param name="sourceList">v421データを含有する、Collection構造</param>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV421.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection destList = new DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV421.Device.Address.CProgramKey s in sourceList)
            {
                destList.Add(Convert(s));
            }

            return destList;
        }

        /// <summary>
        /// 旧バージョンデータ用のデータ構造から、v79データを生成します。
        /// 全要素からデフォルト値を設定した後、存在する要素を上書きします。
        /// </summary>
        /// <param name="source">v421データ</param>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV421.Device.Address.CProgramKey source)
        {
            //反射を使用した要素数変換
            DataObjectV79.Device.Address.CProgramKey destProgramKey = new DataObjectV79.Device.Address.CProgramKey();
            destProgramKey.SetDefault(true);
            // Passing the entry as an object lets Transfer take it by ref; only changes made on
            // destProgramKey itself are returned.
            object dest = destProgramKey;
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.PropToField);

            destProgramKey.EditFlag = DataConvertV79.UnityToUnity.V421toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return destProgramKey;

        }
    }
}
