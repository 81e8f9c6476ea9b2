/*
 * Converts V711 program key entries to V51 ones, singly or as a collection with one output per
 * input and no filtering. Each item is built by defaulting a new V51 object, copying the source
 * into it through CTransferByReflection, and then setting EditFlag through CCommon.GetEditFlag.
 * Because the flag is set last, that mapping overrides anything the reflective copy wrote.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using SourceAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection;
using SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey;
using DestAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection;
using DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Common.CCommon;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Address
{
	/// <summary>短縮データ格納クラス</summary>
    public class CProgramKey
    {
		/// <summary>複数項目リスト変換</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        #region Convert(SourceAbbrColl sourceList)

        public static DestAbbrColl Convert(SourceAbbrColl sourceList)
        {
            DestAbbrColl destList = new DestAbbrColl();
            foreach (SourceAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        #endregion

		/// <summary>1項目変換</summary>
        /// <param name="source">変換元</param>
        /// <returns>項目リスト</returns>
        #region Convert(SourceAbbr source)

        public static DestAbbr Convert(SourceAbbr source)
        {
            DestAbbr dest = new DestAbbr();
            //1項目(デフォルトの1短縮)を作る
            dest.SetDefault(true);
            //要素を置き換える
			object cmCast=dest;
			// The target is passed as a ref object through cmCast, yet dest is what gets returned,
			// so the result relies on Transfer filling that same instance.
			CTransferByReflection.Transfer(source, ref cmCast, CTransferByReflection.CopyMethod.FieldToProp);
            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
