// Written from the V79toV54 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;
using CDataObjV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using CDataObjV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV54.Address
{
    /// <summary>
    /// Converts V719 group abbreviation entries to V54 ones, one to one, copying each field by hand
    /// instead of through reflection.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="sourceList">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CGroupAbbrCollection Convert(CDataObjV719.CGroupAbbrCollection sourceList)
        {
            // Every group is kept, in source order. There is no send-mode filter like the one in
            // CAbbr.CreateCollection.
            CDataObjV54.CGroupAbbrCollection destList = new CDataObjV54.CGroupAbbrCollection();
            foreach (CDataObjV719.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// V719CDeviceデータからV54CDeviceデータへ変換します
        /// </summary>
        /// <param name="source">変換元ワンタッチ短縮ユーザー情報</param>
        /// <returns>変換後ワンタッチ短縮ユーザー情報</returns>
        public static CDataObjV54.CGroupAbbr Convert(CDataObjV719.CGroupAbbr source)
        {
            CDataObjV54.CGroupAbbr dest = new CDataObjV54.CGroupAbbr();
            // SetDefault runs first so that members not assigned below keep default values.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new member list is made and filled with each number in source order. dest
            // therefore does not share the source's list, and any default contents are discarded.
            dest.AbbrNoList = new CDataObjV54.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }
            dest.Model = source.Model;
            // ReferLicence is copied field by field into the object dest already holds. Unlike
            // CAbbr.ConvertItem, the group number and use setting come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = V719toV54.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
