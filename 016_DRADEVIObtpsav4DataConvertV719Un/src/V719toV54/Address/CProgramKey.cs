// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;
using CDataObjV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using CDataObjV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.Address
{
    /// <summary>
    /// Converts V719 program key entries to V54 ones, one to one, through reflection.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="sourceList">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CProgramKeyCollection Convert(CDataObjV719.CProgramKeyCollection sourceList)
        {
            // Every entry is kept, in source order, with no filter.
            CDataObjV54.CProgramKeyCollection destList = new CDataObjV54.CProgramKeyCollection();
            foreach (CDataObjV719.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="source">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CProgramKey Convert(CDataObjV719.CProgramKey source)
        {
            CDataObjV54.CProgramKey dest = new CDataObjV54.CProgramKey();
            // Defaults are set first so that any member the field-to-property transfer leaves
            // unfilled keeps its default value.
            dest.SetDefault(true);

            object obj = (object)dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is written after the transfer so that it always comes from GetEditFlag,
            // whatever the transfer set.
            dest.EditFlag = V719toV54.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
