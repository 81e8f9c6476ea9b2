// Written from the V79toV32 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Address
{
    /// <summary>
    /// Converts V719 address groups into the V32 form, one destination group per source group.
    /// </summary>
    public class CGroupAbbr
    {
        #region -- 公開メソッド --

        /// <summary>
        /// オブジェクト一覧をコピーする
        /// </summary>
        /// <param name="sourceList">コピー元のオブジェクト一覧</param>
        /// <returns>コピーしたオブジェクト一覧</returns>
        public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Produces one destination group per source group, in source order, and filters
            // nothing out, unlike CAbbr.CreateCollection.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 1つのオブジェクトをコピーする
        /// </summary>
        /// <param name="source">コピー元のオブジェクト</param>
        /// <returns>コピーしたオブジェクト</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr();

            // Defaults are applied first, so the explicit copies below override them field by
            // field, and members not copied here keep their defaults.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces the default one, so the result holds exactly the source's
            // numbers in source order, duplicates included.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CAbbrNoList();
            foreach (string AbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNo);
            }
            dest.Model = source.Model;
            // All three ReferLicence values come from the source here, whereas CAbbr.ConvertItem
            // fixes UseReferLicence and ReferGroupNo. ReferLicence itself is read from dest rather
            // than created, so it must be non-null after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
