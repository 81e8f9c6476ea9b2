/*
 * Converts V79 group abbreviated entries into V67 entries. The list converter maps each entry
 * through the item converter, one to one and in order. The item converter starts from
 * SetDefault(true) and copies the group number, name, send group, member numbers, model and the
 * three reference-licence values. It then maps the edit flag through CCommon.GetEditFlag.
 */
using System;

using V67 = DRADEVIO.bt.psa.v4.DataObjectV67;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Address
{
    /// <summary>
    /// ダウングレード用クラス：本体向けグループ短縮宛先情報クラス
    /// </summary>
    public class CGroupAbbr {
        #region ■■ V79 → V67 ■■
        #region ●● CGroupAbbrCollection「short」 ●●
        /// <summary>
        /// GroupAbbrCollectionの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元GroupAbbrCollection</param>
        /// <returns>変換後GroupAbbrCollection</returns>
        public static V67.Device.Address.CGroupAbbrCollection Convert( V79.Device.Address.CGroupAbbrCollection sourceList ) {
            // No filtering is applied and order is kept. An empty source gives an empty list, and
            // a null source makes the foreach throw.
            V67.Device.Address.CGroupAbbrCollection destList = new V67.Device.Address.CGroupAbbrCollection();
            foreach ( V79.Device.Address.CGroupAbbr source in sourceList ) {
                destList.Add( Convert( source ) );
            }

            return destList;
        }
        #endregion

        #region ●● CGroupAbbr「short」 ●●
        /// <summary>
        /// GroupAbbrアイテムの変換を行います。
        /// </summary>
        /// <param name="source">変換元GroupAbbr</param>
        /// <returns>変換後GroupAbbr</returns>
        public static V67.Device.Address.CGroupAbbr Convert( V79.Device.Address.CGroupAbbr source ) {
            V67.Device.Address.CGroupAbbr dest = new V67.Device.Address.CGroupAbbr();

            dest.SetDefault( true );
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is replaced with a fresh list and filled one string at a time, so the
            // destination does not hold the source's list object.
            dest.AbbrNoList = new V67.Device.Address.Parameter.CAbbrNoList();
            foreach ( string AbbrNo in source.AbbrNoList ) {
                dest.AbbrNoList.Add( AbbrNo );
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three reference-licence values come from the source.
            // They are written into the ReferLicence object the destination already has.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag is mapped because the two versions use separate enum types.
            dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );

            return dest;
        }
        #endregion
        #endregion
    }
}
