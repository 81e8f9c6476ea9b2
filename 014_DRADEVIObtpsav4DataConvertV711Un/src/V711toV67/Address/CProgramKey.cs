/*
 * Converts V711 program keys to the V67 model. The collection overload converts each key in order
 * into a new list with no filtering. The single-key overload fills a SetDefault(true) object by
 * reflective field-to-property copy, then replaces its edit flag with the mapped value.
 */
using System;
using CProgramKeyFV4 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV67.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// メソッド名：Convert
        /// 機　　　能：プログラムキーのコレクションを変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection dest = new CProgramKeyCollection();
            foreach (DataObjectV711.Device.Address.CProgramKey data in sourceList)
                dest.Add(Convert(data));

            return dest;
        }

        /// <summary>
        /// メソッド名：Convert
        /// 機　　　能：プログラムキー1件を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CProgramKeyFV4 Convert(DataObjectV711.Device.Address.CProgramKey source)
        {
            CProgramKeyFV4 dest = new CProgramKeyFV4();
            dest.SetDefault(true);
            object destObject = dest;
            // The edit flag is written after the reflective copy, so the GetEditFlag result is the
            // value that remains.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
