/*
 * Converts V79 group abbreviated-dial entries into V512s entries one for one, with no filtering,
 * keeping the source's order and count. Each entry starts from SetDefault(true), then the group
 * number, name, send group, model, the three reference-licence values and the member numbers are
 * copied explicitly. The member number list is rebuilt as a new list of the same strings. The edit
 * flag is mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Common;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s.Address
{
    /// <summary>
    /// グループ短縮データコンバートクラス
    /// </summary>
	public class CGroupAbbr
	{
        /// <summary>
        /// グループ短縮データ情報をコンバートする
        /// </summary>
        /// <param name="sourceList">変換元グループ短縮情報</param>
        /// <returns>変換先グループ短縮情報</returns>
		public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            var destList = new CGroupAbbrCollection();

            //変換元リスト分処理
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
		/// グループ短縮データ情報をコンバートする
        /// </summary>
        /// <param name="source">変換元グループ短縮情報</param>
        /// <returns>変換先グループ短縮情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source)
		{
			var withBlock = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr();
			withBlock.SetDefault(true);

			//各クラスにコンバートを実装
			withBlock.GroupAbbrNo = source.GroupAbbrNo;
			withBlock.Name = source.Name;
			withBlock.SendGroup = source.SendGroup;
			// A new list replaces the default one, so the result holds exactly the source's member
			// numbers in their original order.
			withBlock.AbbrNoList = new CAbbrNoList();
			foreach (string strNo in source.AbbrNoList)
			{
				withBlock.AbbrNoList.Add(strNo);
			}
			withBlock.Model = source.Model;
			// ReferLicence is not recreated, so it must be non-null on the new entry after
			// SetDefault. Unlike CAbbr.ConvertItem, all three licence values come from the source.
			withBlock.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			withBlock.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			withBlock.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			withBlock.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return withBlock;
		}
	}
}
