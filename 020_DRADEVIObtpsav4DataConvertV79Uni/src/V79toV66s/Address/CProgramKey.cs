/*
 * Converts program key entries from V79 to V66s objects, either one at a time or as a whole list
 * in source order. Each entry starts from SetDefault(true), is filled by
 * CTransferByReflection.Transfer using FieldToProp, and finally gets its EditFlag from
 * CCommon.GetEditFlag, which replaces whatever the transfer wrote for that member.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV66s;
using DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Address
{
    /// <summary>
    /// CProgramKey
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// リストを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV66s.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV66s.Device.Address.CProgramKeyCollection destObjs = new DataObjectV66s.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                destObjs.Add(Convert(source));
            }

            return destObjs;
        }

        /// <summary>
        /// 1件変換する
        /// </summary>
        /// <param name="source">変換元の1件</param>
        /// <returns>変換先の1件</returns>
        public static DataObjectV66s.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            //--- 返却値作成
            DataObjectV66s.Device.Address.CProgramKey dest = new DataObjectV66s.Device.Address.CProgramKey();

            //--- プロパティをデフォルト値で初期化
            dest.SetDefault(true);

            //--- フィールド→プロパティへ値を転送
            object obj = dest;
            // SetDefault runs first so that members the transfer does not write keep their
            // defaults. dest is passed through an object variable because Transfer takes a ref
            // object.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

            //--- EditFlag変換
            dest.EditFlag = V79toV66s.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
