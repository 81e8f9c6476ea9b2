/*
 * Converts V515s program keys into V719 program keys. The list overload converts each entry in
 * source order through the single-entry overload. That overload fills a defaulted V719 object by
 * reflection transfer in PropToField mode and then sets the mapped EditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー情報の変換
        /// </summary>
        /// <param name="sourceList">変換前リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(
            DataObjectV515s.Device.Address.CProgramKeyCollection sourceList)
        {
            // Every source entry produces one destination entry. A null sourceList throws when the
            // foreach starts.
            DataObjectV719.Device.Address.CProgramKeyCollection destList
                = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV515s.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// プログラムキー情報の変換
        /// </summary>
        /// <param name="source">変換前情報</param>
        /// <returns>変換先情報</returns>
        public static DataObjectV719.Device.Address.CProgramKey Convert(
            DataObjectV515s.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey dest
                = new DataObjectV719.Device.Address.CProgramKey();

            // リバーシブルクラスのデフォルト値セットを行う
            dest.SetDefault(true);

            // The boxed reference and the dest variable point to the same instance. dest reflects
            // only changes Transfer makes to that instance, not a replacement object assigned to
            // objDest.
            object objDest = dest;
            CTransferByReflection.Transfer(
                    source, 
                    ref objDest, 
                    CTransferByReflection.CopyMethod.PropToField);

            // Assigned after the transfer so that the mapped V719 flag replaces any value the
            // reflection copy wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
