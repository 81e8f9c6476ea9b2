/*
 * Converts V719 group address entries into V67 ones. The list Convert maps every source entry, in
 * order and without filtering, through the single-entry Convert. That method starts from a
 * SetDefault(true) object and copies the group fields, the member number list and the reference
 * licence by hand. It then maps EditFlag through CCommon.GetEditFlag.
 */
using System;



using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Common;



namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// New（リスト）の生成用メソッド
        /// </summary>
        /// <param name="SourceList"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CGroupAbbrCollection Convert(DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV67.Device.Address.CGroupAbbrCollection destList = new DataObjectV67.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV719.Device.Address.CGroupAbbr sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }  // foreach終了

            return destList;
        }

        /// <summary>
        /// 指定されたデータをDataflasherFomartに変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CGroupAbbr Convert(DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DataObjectV67.Device.Address.CGroupAbbr dest = new DataObjectV67.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            #region データ変換
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new CAbbrNoList is built and filled string by string, so the result never shares
            // the source's list object and any list already on dest is replaced.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string str in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(str);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, ReferLicence is updated in place on the object dest holds
            // after SetDefault, and all three of its fields come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            #endregion

            //EditFlag反映変更
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
