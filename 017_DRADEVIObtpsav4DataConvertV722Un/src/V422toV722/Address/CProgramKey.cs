// Written from the V422toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Common;
using V422 = DRADEVIO.bt.psa.v4.DataObjectV422;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Address
{
    /// <summary>
    /// Converts V4.22 program keys to V7.22 ones, copying fields by reflection instead of naming
    /// each one.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーリストを変換します。
        /// </summary>
        /// <param name="sourceList">変換前プログラームキーリスト</param>
        /// <returns></returns>
        static public CProgramKeyCollection Convert(V422.Device.Address.CProgramKeyCollection sourceList)
        {
            // Source order is kept, and every entry becomes a new destination object.
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (V422.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムキーを変換します。
        /// </summary>
        /// <param name="source">変換前プログラムキー</param>
        /// <returns>変換後プログラムキー</returns>
        public static V722.Device.Address.CProgramKey Convert(V422.Device.Address.CProgramKey source)
        {
            V722.Device.Address.CProgramKey dest = new V722.Device.Address.CProgramKey();
            // SetDefault runs first, so values copied afterwards override its defaults.
            dest.SetDefault(true);

            // Transfer takes its target as ref object, so the typed dest has to go through an
            // object variable. The code after the call reads dest, not oDest.
            object oDest = dest;
            // PropToField is passed as the copy mode. EditFlag is assigned after this call, so the
            // value from GetEditFlag is what the returned key holds.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);

            // 編集状態
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
