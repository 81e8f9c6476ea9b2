/*
 * Converts Ver.7.9 program key entries into Ver.4.2.1 ones. The list overload maps every entry in
 * source order. The item overload defaults a new object, fills it by reflection in FieldToProp
 * mode, and then sets the edit flag through CCommon.GetEditFlag, the same route as CAbbr.Convert.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// V4.1プログラムキーリストクラスを返します。
        /// </summary>
        /// <param name="source">変換元Ver.7.9 プログラムキーリストクラス</param>
        /// <returns>変換先Ver.4.1 プログラムキーリストクラス</returns>
        public static 
            DataObjectV421.Device.Address.CProgramKeyCollection
            Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV421.Device.Address.CProgramKeyCollection _list = 
                new DataObjectV421.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV79.Device.Address.CProgramKey _source in sourceList)
            {
                _list.Add(Convert(_source));
            }
            return _list;
        }

        /// <summary>
        /// V4.1プログラムキークラスを返します。
        /// </summary>
        /// <param name="source">変換元Ver.7.9 プログラムキークラス</param>
        /// <returns>変換先Ver.4.1 プログラムキークラス</returns>
        public static DataObjectV421.Device.Address.CProgramKey Convert
                (DataObjectV79.Device.Address.CProgramKey source)
        {
            DataObjectV421.Device.Address.CProgramKey _dest = new DataObjectV421.Device.Address.CProgramKey();

            // SetDefault(true) runs before the transfer, so members the transfer leaves unwritten
            // keep their default values.
            _dest.SetDefault(true);

            object destObj = (object)_dest;
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.FieldToProp);

            // The flag is set after the transfer, so the mapped value replaces any value the
            // transfer wrote to EditFlag.
            _dest.EditFlag = DataConvertV79.UnityToUnity.V79toV421.Common.CCommon.GetEditFlag(source.EditFlag);

            return _dest;
        }
    }
}
