// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Address
{
    /// <summary>
    /// グループ短縮先情報クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// データコレクションをコピーする。
        /// </summary>
        /// <param name="sourceList">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Converts each source entry in order with no filtering, and an empty source gives an
            // empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection destList =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// データをコピーする。
        /// </summary>
        /// <param name="source">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr dest =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr();

            // グループ短縮先初期化
            dest.SetDefault(true);
            // SetDefault runs first and these assignments then overwrite its values one by one, so
            // any V52 member not listed here keeps its default.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced with a new V52 list and filled by adding each source string
            // in order, because the two versions use different list types.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList();
            foreach (String strItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strItem);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values are passed through from the
            // source. dest.ReferLicence must be non-null after SetDefault, or these assignments
            // throw.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // EditFlag is mapped by CCommon.GetEditFlag because the V719 and V52 flag enums are
            // different types.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
