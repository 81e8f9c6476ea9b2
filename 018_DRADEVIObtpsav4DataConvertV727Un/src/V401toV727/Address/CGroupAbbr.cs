/*
 * Converts V401 group address entries into V727 ones. The collection overload converts every entry
 * in order without filtering. The single-entry overload starts from defaults, copies the group
 * fields, rebuilds the member number list and takes its edit flag from CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727.Address
{
    /// <summary>
    /// V4A(V401)→V4B(V727)変換クラス(CGroupAbbr)
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// V4AlphaのCGroupAbbrCollectionからCGroupAbbrCollectionに変換する
        /// </summary>
        /// <param name="_oSourceList">V4AlphaのCGroupAbbrCollection</param>
        /// <returns>V5のCGroupAbbrCollection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV401.Device.Address.CGroupAbbrCollection _oSourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection _oDestList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV401.Device.Address.CGroupAbbr _oSource in _oSourceList)
            {
                // Each element goes through the single-entry overload, so output order and count
                // match the source.
                _oDestList.Add(Convert(_oSource));
            }
            return _oDestList;
        }

        /// <summary>
        /// V4AlphaのCGroupAbbrからCGroupAbbrに変換する
        /// </summary>
        /// <param name="_oSource">V4AlphaのCGroupAbbr</param>
        /// <returns>V5のCGroupAbbr</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV401.Device.Address.CGroupAbbr _oSource)
        {
            DataObjectV727.Device.Address.CGroupAbbr _oDest = new DataObjectV727.Device.Address.CGroupAbbr();
            _oDest.SetDefault(true);          //デフォルト値を設定しておく(初期値として情報を持っている場合があるため)
            
            //プロパティ単位で移す
            _oDest.GroupAbbrNo = _oSource.GroupAbbrNo;
            _oDest.Name = _oSource.Name;
            _oDest.SendGroup = _oSource.SendGroup;
            //AbbrNoList
            _oDest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            // The member list was replaced by a new one, so any entries SetDefault placed there
            // are dropped; source numbers are appended in source order, and duplicates are kept.
            foreach (string _strAbbrNo in _oSource.AbbrNoList)
            {
                _oDest.AbbrNoList.Add(_strAbbrNo);
            }
            _oDest.Model = _oSource.Model;
            // ReferLicence is not replaced but filled in its existing object, and unlike the CAbbr
            // conversion, all three licence values, including UseReferLicence and ReferGroupNo,
            // come from the source.
            _oDest.ReferLicence.ReferGroupNo = _oSource.ReferLicence.ReferGroupNo;
            _oDest.ReferLicence.ReferPossibleLevel = _oSource.ReferLicence.ReferPossibleLevel;
            _oDest.ReferLicence.UseReferLicence = _oSource.ReferLicence.UseReferLicence;

            //編集フラグ
            _oDest.EditFlag = CCommon.GetEditFlag(_oSource.EditFlag);

            return _oDest;
        }
    }
}
