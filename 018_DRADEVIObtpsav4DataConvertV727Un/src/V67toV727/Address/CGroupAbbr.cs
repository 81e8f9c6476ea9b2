/*
 * Converts group abbreviation entries into the newer form, making one new object for each source
 * in source order, without filtering. Each target is set to defaults first. Its number, name, send
 * group, model and reference-licence values are then copied by hand, and its abbreviation-number
 * list is rebuilt. Last, the edit flag is mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using CollectionV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using CollectionV67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V67toV727.Address
{
    /// <summary>
    /// グループ短縮クラスです。
    /// </summary>
    public class CGroupAbbr
    {
        #region メソッド

        /// <summary>
        /// 指定したグループ短縮クラスのリストを変換します。
        /// </summary>
        /// <param name="sourceList">本バージョンのグループ短縮クラスのリスト</param>
        /// <returns>変換した15.7のグループ短縮クラスのリスト</returns>
        public static CollectionV727.CGroupAbbrCollection Convert(CollectionV67.CGroupAbbrCollection sourceList)
        {
            CollectionV727.CGroupAbbrCollection _DestinationList = new CollectionV727.CGroupAbbrCollection();

            // The result has exactly one entry per source. A null list makes this foreach throw.
            foreach (CollectionV67.CGroupAbbr _Source in sourceList)
            {
                _DestinationList.Add(Convert(_Source));
            }

            return _DestinationList;
        }

        /// <summary>
        /// 指定したグループ短縮クラスを変換します。
        /// </summary>
        /// <param name="source">本バージョンのグループ短縮クラスのリスト</param>
        /// <returns>変換した15.7のグループ短縮クラス</returns>
        public static CollectionV727.CGroupAbbr Convert(CollectionV67.CGroupAbbr source)
        {
             CollectionV727.CGroupAbbr _Destination = new CollectionV727.CGroupAbbr();
            // Defaults go first, so any member not copied below keeps its default value.
            _Destination.SetDefault(true);

            // グループ短縮No
            _Destination.GroupAbbrNo = source.GroupAbbrNo;

            // 名称
            _Destination.Name = source.Name;

            // 送信許可グループ
            _Destination.SendGroup = source.SendGroup;

            // 短縮番号リスト
            _Destination.AbbrNoList = new CollectionV727.Parameter.CAbbrNoList();
            // The entries are added one by one into the new list built just above, so the target
            // never shares the source's list object. Order and duplicate numbers are kept as they
            // are.
            foreach (string _AbbrNo in source.AbbrNoList)
            {
                _Destination.AbbrNoList.Add(_AbbrNo);
            }

            // 機種名
            _Destination.Model = source.Model;

            // 参照権限チェック
            _Destination.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // Unlike CAbbr.ConvertItem, this copies all three reference-licence values from the
            // source rather than fixing the mode and the group number.
            _Destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _Destination.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 変更状態設定
            _Destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return _Destination;
        }

        #endregion
    }
}
