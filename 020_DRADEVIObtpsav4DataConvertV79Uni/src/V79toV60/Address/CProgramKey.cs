/*
 * Converts V79 program-key entries into V60 entries. The collection overload converts every entry
 * in source order, with no filtering. The item overload creates a V60 object, applies
 * SetDefault(true) and copies the values by reflection from source fields to destination
 * properties. It then sets the edit flag through CCommon, since the two enum types differ.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// 登録ボタン情報を変換
        /// </summary>
        /// <param name="sourceList">M2Cの登録ボタンCollection</param>
        /// <returns>POPの登録ボタンCollection</returns>
        public static DataObjectV60.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty result; a null source makes the foreach throw
            // NullReferenceException.
            DataObjectV60.Device.Address.CProgramKeyCollection destCollection = new DataObjectV60.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                destCollection.Add(Convert(source));
            }

            return destCollection;
        }

        /// <summary>
        /// 登録ボタン情報を変換
        /// </summary>
        /// <param name="source">M2Cの登録ボタン</param>
        /// <returns>POPの登録ボタン</returns>
        public static DataObjectV60.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            //コピー先をインスタンス化
            DataObjectV60.Device.Address.CProgramKey dest = new DataObjectV60.Device.Address.CProgramKey();
            
            //取得判定用に登録ボタンNoを-1で初期化
            dest.SetDefault(true);
            
            //登録ボタンを変換
            object test = dest;
            // The transfer works on the object dest refers to. dest is what gets returned, and its
            // EditFlag is set explicitly afterwards, overriding any value the transfer copied.
            CTransferByReflection.Transfer(source, ref test, CTransferByReflection.CopyMethod.FieldToProp);

            //編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
