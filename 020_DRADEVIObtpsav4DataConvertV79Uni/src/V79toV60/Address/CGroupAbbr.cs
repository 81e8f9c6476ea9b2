/*
 * Converts V79 abbreviated-destination groups into V60 groups. The collection overload converts
 * each entry one to one, in source order, without filtering. The item overload starts from a
 * defaulted V60 object and copies the number, name, send group, model and the three refer-licence
 * values explicitly. It rebuilds the member-number list into a new list and finally maps the edit
 * flag through CCommon.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Address
{
    /// <summary>
    /// Holds no state; all members are static.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 簡易宛先グループ情報を変換
        /// </summary>
        /// <param name="sourceList">M2Cの簡易宛先グループCollection</param>
        /// <returns>POPの簡易宛先グループCollection</returns>
        public static DataObjectV60.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source collection gives an empty result; a null one makes the foreach throw
            // NullReferenceException.
            DataObjectV60.Device.Address.CGroupAbbrCollection destCollection = new DataObjectV60.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destCollection.Add(Convert(source));
            }

            return destCollection;
        }

        /// <summary>
        /// 簡易宛先グループ情報を変換
        /// </summary>
        /// <param name="source">M2Cの簡易宛先グループ</param>
        /// <returns>POPの簡易宛先グループ</returns>
        public static DataObjectV60.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            //コピー先をインスタンス化
            DataObjectV60.Device.Address.CGroupAbbr dest = new DataObjectV60.Device.Address.CGroupAbbr();
            
            //取得判定用に簡易宛先グループNoを-1で初期化
            dest.SetDefault(true);
            
            //簡易宛先グループの項目
            dest.GroupAbbrNo = source.GroupAbbrNo;
            // Name and SendGroup are copied unchanged.
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            //宛先NoList
            dest.AbbrNoList = new DataObjectV60.Device.Address.Parameter.CAbbrNoList();
            // Each member number is appended in source order, and duplicates are kept. A null
            // source AbbrNoList makes this loop throw NullReferenceException.
            foreach (string strList in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strList);
            }

            //モデルを移行
            dest.Model = source.Model;

            // Unlike CAbbr.ConvertItem, all three refer-licence values come from the source. This
            // relies on dest.ReferLicence already existing on the new object.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			
            //編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag has already been mapped, since the V79 and V60 enum types differ.
            return dest;
        }
    }
}
