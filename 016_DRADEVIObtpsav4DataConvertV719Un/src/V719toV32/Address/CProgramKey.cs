// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Address
{
    /// <summary>
    /// Converts V719 program keys into the V32 form, one to one, by matching field names through
    /// reflection.
    /// </summary>
    public class CProgramKey
    {
        #region -- 公開メソッド --

        /// <summary>
        /// オブジェクト一覧をコピーする
        /// </summary>
        /// <param name="sourceList">コピー元のオブジェクト一覧</param>
        /// <returns>コピーしたオブジェクト一覧</returns>
        public static CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 1つのオブジェクトをコピーする
        /// </summary>
        /// <param name="source">コピー元のオブジェクト</param>
        /// <returns>コピーしたオブジェクト</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey();

            // Defaults cover any destination property that has no same-named source field during
            // the reflective copy.
            dest.SetDefault(true);

            object destObject = dest;

            // SourceとDestの名前を合わせてデータをコピー
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            // 商品毎に異なる名前があるのでソースのデータをDestProperty名に新しく追加した変数にセットする
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
