// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Address
{
    /// <summary>
    /// Converts V66 group dials to V719 by explicit field copy on top of the V719 defaults.
    /// </summary>
    public class CGroupAbbr
    {

        /// <summary>
        /// 短縮グループ情報単位情報の変換
        /// </summary>
        /// <param name="sourceList">変換元情報</param>
        /// <returns>変換後置換グループ情報</returns>
        /// <remarks>V719コンバータ用</remarks>     
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbrCollection sourceList)
        {
            //コレクション作成
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            // Every group is converted; no send-mode filtering applies to groups.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 短縮グループ情報単位情報の変換
        /// </summary>
        /// <param name="source">変換元情報</param>
        /// <returns>変換後置換グループ情報</returns>
        /// <remarks>V719コンバータ用</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CGroupAbbr source)
		{
            // SetDefault runs before the field copies, so any field not assigned below keeps its
            // V719 default.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
		    //デフォルト値を変換先の情報にセットする
		    dest.SetDefault(true);
		    dest.GroupAbbrNo = source.GroupAbbrNo;
		    dest.Name = source.Name;
		    dest.SendGroup = source.SendGroup;
		    // A new list is built so the result shares no collection instance with the source.
		    // Member dial numbers are copied as strings in their original order.
		    dest.AbbrNoList = new CAbbrNoList();
		    foreach (String str in source.AbbrNoList)
		    {
		        dest.AbbrNoList.Add(str);
		    }
		    dest.Model = source.Model;
		    // Unlike CAbbr.ConvertItem, the group's referral settings are carried over as they
		    // are, including the group number and mode.
		    dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
		    dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
		    dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
		    dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
		    return dest;
		}
	}
}
