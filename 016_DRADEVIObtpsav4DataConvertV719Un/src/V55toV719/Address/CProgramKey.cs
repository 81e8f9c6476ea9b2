/*
 * Converts V55 program-key entries to V719 for upload: the list overload converts each entry in
 * order with no filter. Each item is reset with SetDefault, filled by a reflection copy of
 * same-named members, then given the mapped edit flag.
 */
using System;
using CDateV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey;
using CDateV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey;
using CCollectionV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection;
using CCollectionV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V55toV719.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// アップロード時のデータ変換
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <returns />
        public static CCollectionV719 Convert(CCollectionV55 sourceList)
        {
            // An empty source gives an empty list and a null source throws at the foreach.
            CCollectionV719 destList = new CCollectionV719();

            foreach (DataObjectV55.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// アップロード時の1行分のデータ変換
        /// </summary>
        /// <param name="source">転送元</param>
        /// <returns />
        public static CDateV719 Convert(CDateV55 source)
        {
            CDateV719 dest = new CDateV719();

            //V40固有の領域に属するメンバー変数
            dest.SetDefault(true); //方言変数等をクリア

            //同名のメンバー変数を転送する
            object objTransfer = dest;
            // The reflection copy runs after SetDefault so copied values replace defaults, and
            // EditFlag is set afterwards so the mapped flag is final.
            CTransferByReflection.Transfer(source, ref objTransfer, CTransferByReflection.CopyMethod.PropToField);

            //V40固有の領域に属するメンバー変数
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
