/*
 * Converts V711 program keys into V422 ones. The collection overload keeps every source item in
 * order. The item overload starts from a V422 object set to its defaults, copies values across by
 * reflection, and then maps the edit flag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV422.Address
{
    /// <summary>
    /// CProgramKeyクラスのコンバート
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーコレクションを作る
        /// </summary>
        /// <param name="sourceList">プログラムキー情報</param>
        public static CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (DataObjectV711.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// プログラムキーを作る
        /// </summary>
        /// <param name="source">プログラムキー情報</param>
        public static DataObjectV422.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
        {
            DataObjectV422.Device.Address.CProgramKey dest = new DataObjectV422.Device.Address.CProgramKey();
            dest.SetDefault(true);

            //項目が同じなのでリフレクションを使う
            object destIf = (object)(dest);
            // Transfer takes its target as a ref object, so dest is first held in an object
            // variable.
            CTransferByReflection.Transfer(source, ref destIf, CTransferByReflection.CopyMethod.FieldToProp);

			// EditFlag is assigned after the transfer, so the mapped value overrides anything the
			// reflection copy put there.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
