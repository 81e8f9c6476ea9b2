/*
 * Converts V5.2.1 address book group entries to V7.9. The collection overload converts each item
 * in order with no filtering. The item overload fills defaults, copies every field explicitly and
 * ends by converting the edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.Address
{
    using System;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using v521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;
    using v79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    /// <summary>
    /// アドレス帳グループ情報オブジェクトのコンバータ機能を提供
    /// </summary>
    public class CGroupAbbr
    {

        #region Reference

        public static v79.Address.CGroupAbbrCollection Convert(v521.Address.CGroupAbbrCollection sourceList)
        {
            // 戻り値用データ格納領域を準備
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection tempDest =
                new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection();

            // コレクションデータのコンバート
            foreach (DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr sItem in sourceList)
            {
                // アイテムデータのコンバート
                tempDest.Add(Convert(sItem));
            }

            return tempDest;
        }

        public static v79.Address.CGroupAbbr Convert(v521.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr tempDest = new v79.Address.CGroupAbbr();
            // Defaults are applied first; the explicit assignments below then overwrite the fields
            // they cover.
            tempDest.SetDefault(true);

            #region 個別処理

            tempDest.GroupAbbrNo = source.GroupAbbrNo;
            tempDest.Name = source.Name;
            tempDest.SendGroup = source.SendGroup;
            // The member list is rebuilt as a new CAbbrNoList that holds the source numbers in the
            // same order, so any default entries are discarded. A null source list makes the
            // foreach throw.
            tempDest.AbbrNoList = new v79.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                tempDest.AbbrNoList.Add(item);
            }
            tempDest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source. They
            // are written into the destination's existing ReferLicence object.
            tempDest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            tempDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tempDest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            tempDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            #endregion

            return tempDest;
        }

        #endregion Reference
    }
}
