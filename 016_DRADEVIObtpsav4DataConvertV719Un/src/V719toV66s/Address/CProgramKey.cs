/*
 * Converts CProgramKey entries from DataObjectV719 to DataObjectV66s, singly or as a list in
 * source order with no filtering. Each item starts from SetDefault(true) and receives the source's
 * values through CTransferByReflection in FieldToProp mode. EditFlag is then set from
 * Common.CCommon.GetEditFlag, so the mapped flag replaces whatever the copy put there.
 */
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;

using DataObject719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject666SP = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address;
using Common                   = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="sourceList">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CProgramKeyCollection Convert(DataObject719.CProgramKeyCollection sourceList)
        {
            DataObject666SP.CProgramKeyCollection destList = new DataObject666SP.CProgramKeyCollection();
            // sourceList must be non-null. An empty source yields an empty result.
            foreach (DataObject719.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }


        /// <summary>
        /// バリデーションを考慮したアドレス帳初期化を行うConvert
        /// </summary>
        /// <param name="source">変換対象Ｖ4アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DataObject666SP.CProgramKey Convert(DataObject719.CProgramKey source)
        {
            DataObject666SP.CProgramKey dest = new DataObject666SP.CProgramKey();
            dest.SetDefault(true);
            // Transfer takes its destination as a ref object, so dest is passed through an object
            // variable.
            object destAsObject = dest;
            CTransferByReflection.Transfer(source, ref destAsObject, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
