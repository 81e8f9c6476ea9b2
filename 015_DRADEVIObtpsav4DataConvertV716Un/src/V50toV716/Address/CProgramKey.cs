// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using V50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Address
{
    /// <summary>
    /// プログラムキークラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// CProgramKeyCollection型の変換処理
        /// </summary>
        /// <param name="sourceList">CProgramKeyCollection型の変換元</param>
        /// <returns>CProgramKeyCollection型の結果</returns>
        public static CProgramKeyCollection Convert(V50.Device.Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            foreach (V50.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CProgramKey型の変換処理
        /// </summary>
        /// <param name="source">CProgramKey型の変換元</param>
        /// <returns>CProgramKey型の結果</returns>
        public static V716.Device.Address.CProgramKey Convert(V50.Device.Address.CProgramKey source)
        {
            // Defaults are set first, so any member that the reflection transfer does not fill
            // keeps its V716 default.
            V716.Device.Address.CProgramKey dest = new V716.Device.Address.CProgramKey();
            dest.SetDefault(true);

            // The transfer takes its target as a ref object, so dest is passed through this object
            // variable. dest itself is the object that gets returned.
            object destObj = dest;
            // EditFlag is assigned after this transfer. That way the value mapped through
            // CCommon.GetEditFlag is the one kept, whatever the transfer wrote to that member.
            CTransferByReflection.Transfer(source, ref destObj,
                CTransferByReflection.CopyMethod.PropToField);

            // EditFlagの格納
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
