/*
 * Converts V79 program-key entries into V42 ones, one per input in the same order. Each
 * destination starts from SetDefault(true), receives a reflection-based field-to-property transfer
 * from the source, and then has its EditFlag set through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// 変換(コレクション)
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns></returns>
        public static V41.CProgramKeyCollection Convert(V79.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection collection = new CProgramKeyCollection();
            foreach (V79.CProgramKey source in sourceList)
            {
                collection.Add(Convert(source));
            }
            return collection;
        }

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">ソース</param>
        /// <returns></returns>
        public static V41.CProgramKey Convert(V79.CProgramKey source)
        {
            V41.CProgramKey dest = new V41.CProgramKey();
            dest.SetDefault(true);
            object objSource = source;
            object objDest = dest;

            CTransferByReflection.Transfer(objSource, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the transfer so the GetEditFlag mapping is the EditFlag the result ends
            // with; members the transfer does not reach keep their SetDefault values.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
