/*
 * Converts V63 speed-dial group entries into V719 group entries one by one, keeping list order and
 * count. Each entry is built from defaults and then receives explicit copies of its number, name,
 * send group, member list, model and reference licence. Its edit flag is then mapped through the
 * common V63 helper.
 */
using System;
using System.Text;

using V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using CV63 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Address
{
    /// <summary>
    /// 短縮グループ情報クラス
    /// </summary>
    public class CGroupAbbr
    {
        #region 2013.09.10 V63-V713 メソッド追加

        /// <summary>コレクションの変換</summary>
        /// <param name="sourceList">変換対象のコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static V719.Address.CGroupAbbrCollection Convert(V63.Address.CGroupAbbrCollection sourceList)
        {
            V719.Address.CGroupAbbrCollection res = new DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (V63.Address.CGroupAbbr ite in sourceList)
            {
                res.Add(CGroupAbbr.Convert(ite));
            }
            return res;
        }

        /// <summary>アイテムの変換</summary>
        /// <param name="source">変換対象のアイテム</param>
        /// <returns>変換後のアイテム データコピー用</returns>
        public static V719.Address.CGroupAbbr Convert(V63.Address.CGroupAbbr source)
        {
            V719.Address.CGroupAbbr destination = new V719.Address.CGroupAbbr();
            // Defaults are applied first, so every member not assigned below keeps its default
            // value.
            destination.SetDefault(true);
            // グループ共通情報
            destination.GroupAbbrNo = source.GroupAbbrNo;
            destination.Name = source.Name;
            destination.SendGroup = source.SendGroup;
            // A new member list is built and filled with the same strings in the same order, so
            // the V719 group does not share the source's list object.
            destination.AbbrNoList = new V719.Address.Parameter.CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                destination.AbbrNoList.Add(strAbbrNo);
            }
            destination.Model = source.Model;
            // パラメータ
            destination.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destination.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // 共通情報
            destination.EditFlag = CV63.GetEditFlag(source.EditFlag);
            /*変換による補正はなし*/
            return destination;
        }

        #endregion
    }
}
