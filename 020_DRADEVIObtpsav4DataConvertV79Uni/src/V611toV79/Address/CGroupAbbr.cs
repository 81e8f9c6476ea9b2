/*
 * Converts V611 group address entries into new V79 entries one by one, keeping source order. Each
 * entry starts from a defaulted V79 object and receives its number, name, send group, model and
 * licence fields by direct assignment. It then gets a fresh list holding the same member numbers
 * and ends with its edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using V611 = DRADEVIO.bt.psa.v4.DataObjectV611;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Address
{
    /// <summary>
    /// グループアドレス帳情報設定データセットクラスに対するクラスです
    /// </summary>
    public class CGroupAbbr
    {
        #region "--- メソッド ---"
        #region "Convert"
        /// <summary>
        /// CGroupAbbrCollection設定情報データセットの変換
        /// </summary>
        /// <param name="sourceList">変換元CGroupAbbrCollection設定情報データセット</param>
        /// <returns>CGroupAbbrCollection設定情報データセット</returns>
        public static V79.Device.Address.CGroupAbbrCollection Convert(V611.Device.Address.CGroupAbbrCollection sourceList)
        {
            // 変換後CGroupAbbrCollection
            V79.Device.Address.CGroupAbbrCollection _Collection = new V79.Device.Address.CGroupAbbrCollection();

            // No entry is filtered out; an empty source gives an empty collection, and a null one
            // throws when enumerated.
            foreach (V611.Device.Address.CGroupAbbr _GroupAbbr in sourceList)
            {
                _Collection.Add(Convert(_GroupAbbr));
            }

            return _Collection;
        }

        /// <summary>
        /// CGroupAbbr設定情報データセットの変換
        /// </summary>
        /// <param name="source">変換元CGroupAbbr設定情報データセット</param>
        /// <returns>CGroupAbbr設定情報データセット</returns>
        public static V79.Device.Address.CGroupAbbr Convert(V611.Device.Address.CGroupAbbr source)
        {
            // 変換後CGroupAbbr
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr _GroupAddr = new V79.Device.Address.CGroupAbbr();
            // nullフィールド対策
            _GroupAddr.SetDefault(true);

            _GroupAddr.GroupAbbrNo = source.GroupAbbrNo;
            _GroupAddr.Name = source.Name;
            _GroupAddr.SendGroup = source.SendGroup;

            // The member list is replaced by a new list rather than appended to whatever
            // SetDefault provided. Each number string is added in source order, with duplicates
            // kept.
            _GroupAddr.AbbrNoList = new V79.Device.Address.Parameter.CAbbrNoList();
            foreach (string _AbbrNo in source.AbbrNoList)
            {
                _GroupAddr.AbbrNoList.Add(_AbbrNo);
            }

            _GroupAddr.Model = source.Model;
            // Unlike the single address entry conversion, all three licence values, including
            // UseReferLicence and ReferGroupNo, are taken from the source here. They are written
            // into the existing ReferLicence object.
            _GroupAddr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            _GroupAddr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _GroupAddr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            _GroupAddr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return _GroupAddr;
        }
        #endregion
        #endregion
    }
}
