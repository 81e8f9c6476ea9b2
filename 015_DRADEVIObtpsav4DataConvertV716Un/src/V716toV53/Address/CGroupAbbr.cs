// Written from the V79toV53 copy of this class in DataConvertV79 (020), read as V7.16.
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address
{
    using System;

    using V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address;
    using V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;
    using V53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter;

    using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
    using V716Common = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Common;

    /// <summary>
    /// グループ短縮コレクションクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ短縮の変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V53Address.CGroupAbbrCollection Convert(V716Address.CGroupAbbrCollection sourceList)
        {
            // Each V7.16 entry is converted by the single-item overload and added in source order,
            // so the result has one entry per source entry. An empty source gives an empty
            // collection, and a null source throws NullReferenceException in the foreach.
            V53Address.CGroupAbbrCollection destList = new V53Address.CGroupAbbrCollection();

            foreach (V716Address.CGroupAbbr obj in sourceList)
            {
                destList.Add(Convert(obj));
            }

            return destList;
        }

        /// <summary>
        /// グループ短縮の変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V53Address.CGroupAbbr Convert(V716Address.CGroupAbbr source)
        {
            V53Address.CGroupAbbr dest = new V53Address.CGroupAbbr();
            // SetDefault(true) runs before anything is copied. Every property assigned below
            // overwrites the default, and any property not assigned here keeps the value
            // SetDefault left.
            dest.SetDefault(true);

            //グループ短縮No
            dest.GroupAbbrNo = source.GroupAbbrNo;

            //グループ短縮名
            dest.Name = source.Name;

            //送信方式
            dest.SendGroup = source.SendGroup;

            //一括送信短縮ナンバーリスト
            dest.AbbrNoList = new V53Param.CAbbrNoList();
            // A new list is built and each number string is added one by one, so dest does not
            // share the source's list object. Later adds or removes on one list do not reach the
            // other.
            foreach (String strWork in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strWork);
            }

            // モデル
            dest.Model = source.Model;

            // 参照許可グループ番号
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // 参照可能レベル
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 参照ライセンスで収集する権限
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
