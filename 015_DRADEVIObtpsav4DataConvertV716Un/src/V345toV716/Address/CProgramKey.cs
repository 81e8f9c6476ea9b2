/*
 * Converts program key entries from the V345 model to the V716 model. Each entry in the list is
 * converted in order with no filtering. Each new entry gets its defaults first, then is filled by
 * reflection transfer, and finally has EditFlag mapped through Common.CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V345toV716.Address
{
    /// <summary>
    /// プログラムキー情報 変換
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CProgramKeyCollection
            Convert(DataObjectV345.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV716.Device.Address.CProgramKeyCollection destList
                = new DataObjectV716.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV345.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        /// <summary>
        /// プログラムキー情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CProgramKey
            Convert(DataObjectV345.Device.Address.CProgramKey source)
        {
            DataObjectV716.Device.Address.CProgramKey dest
                = new DataObjectV716.Device.Address.CProgramKey();
            // Defaults come first, so any member that the transfer below does not set keeps its
            // default value.
            dest.SetDefault(true);
            object objDest = dest;
            // dest keeps pointing at the object made here, so a different object assigned to
            // objDest would not be returned. EditFlag is set after the transfer, so the mapped
            // value wins.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
