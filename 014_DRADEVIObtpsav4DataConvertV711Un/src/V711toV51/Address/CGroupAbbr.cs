/*
 * Converts V711 group abbreviation entries to V51 ones, singly or as a whole collection. The
 * collection overload calls the single-item overload once per entry with no filtering, so the
 * output order and count match the input. Each item starts from a defaulted V51 object, and its
 * members are then copied explicitly.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using SourceAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection;
using SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr;
using DestAbbrColl = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection;
using DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Common.CCommon;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV51.Address
{
	/// <summary>短縮データ格納クラス</summary>
    public class CGroupAbbr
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
            //1項目(デフォルトの短縮)を作る
            dest.SetDefault(true);

            // SetDefault(true) has already run, so only the members assigned here differ from the
            // defaults.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
			dest.SendGroup=source.SendGroup;
			// A new list is built and filled string by string, so dest does not share the source's
			// list object.
			dest.AbbrNoList=new DataObjectV51.Device.Address.Parameter.CAbbrNoList();
			foreach(string sourceStr in source.AbbrNoList ){
				dest.AbbrNoList.Add(sourceStr);
			}
            dest.Model = source.Model;
            // ReferLicence is not recreated here, so it must already exist on dest after
            // SetDefault. All three of its values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
