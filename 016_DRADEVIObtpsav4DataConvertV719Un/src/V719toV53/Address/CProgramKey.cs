/*
 * Converts V719 program-key entries into V53 ones. The collection overload maps every entry in
 * order, without filtering. The single-entry overload creates a V53 key and applies
 * SetDefault(true). It then copies matching members by reflection in FieldToProp mode and finally
 * sets the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Text;

using _V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using _V53 = DRADEVIO.bt.psa.v4.DataObjectV53;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Address
{
    /// <summary>
    /// アドレスクラスV53へ変換処理クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// CollectionをV53に変換する
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static _V53.Device.Address.CProgramKeyCollection Convert(_V719.Device.Address.CProgramKeyCollection sourceList)
        {
            // One output entry is produced per input entry, in the same order.
            _V53.Device.Address.CProgramKeyCollection dest = new _V53.Device.Address.CProgramKeyCollection();
            foreach (_V719.Device.Address.CProgramKey item in sourceList)
            {
                dest.Add(CProgramKey.Convert(item));
            }
            return dest;
        }


        /// <summary>
        /// V53に変換する
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static _V53.Device.Address.CProgramKey Convert(_V719.Device.Address.CProgramKey source)
        {
            _V53.Device.Address.CProgramKey dest = new _V53.Device.Address.CProgramKey();
            // The defaults are applied before the copy, so members the reflection transfer does
            // not reach keep them.
            dest.SetDefault(true);

            // Propertyを値コピー
            object obj = (object)dest;
            // The transfer must fill dest in place through obj, since dest is what is returned.
            // The edit flag set afterwards overrides any value the copy wrote.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

            //変換後の項目設定
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
