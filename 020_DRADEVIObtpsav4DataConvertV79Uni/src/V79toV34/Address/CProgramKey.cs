/*
 * Converts V79 program key entries into V34 entries. The list overload converts each entry in
 * order and keeps every one. Each entry starts from SetDefault(true), then gets the source's
 * fields copied onto its properties by reflection, and finally its edit flag mapped through
 * CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Common;

using DataObjectV34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Address
{
    /// <summary>
    /// プログラムキーリストを V34 に変換する
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムリストを適している比版数に変換する
        /// </summary>
        /// <param name="sourceList">変換元プログラムリスト</param>
        /// <returns>変換後プログラムリスト</returns>
        public static DataObjectV34Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV34Address.CProgramKeyCollection destList = new DataObjectV34Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// プログラムを適している比版数に変換する
        /// </summary>
        /// <param name="source">変換元プログラム</param>
        /// <returns>変換後プログラム</returns>
        public static DataObjectV34Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            DataObjectV34Address.CProgramKey dest = new DataObjectV34Address.CProgramKey();
            dest.SetDefault(true);
            object objOut = dest;
            // EditFlag is assigned after the reflection copy, so it overrides whatever the
            // transfer put there.
            CTransferByReflection.Transfer(source, ref objOut, CTransferByReflection.CopyMethod.FieldToProp);
			
			// 編集フラグを変換
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

          	return dest;
        }
    }
}
