/*
 * Converts V63 group address book entries to V716, producing one output entry per input in the
 * same order. Each entry starts from defaults and then takes its number, name, send group, member
 * numbers, model and viewing rights from the source. The edit flag is mapped through CCommon.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// グループアドレス帳情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後リスト</returns>
        public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection sourceList)
        {
            // 変換先
            CGroupAbbrCollection Dest = new CGroupAbbrCollection();

            // A null source list throws at this foreach, and an empty one yields an empty
            // collection.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr source in sourceList)
            {
                Dest.Add(Convert(source));
            }

            return Dest;
        }

        /// <summary>
        /// リスト要素単位の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr source)
        {
            // 変換用リストの作成
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr Dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr();

            //デフォルト値を設定
            Dest.SetDefault(true);

            //型の違うパラメータの変換
            Dest.GroupAbbrNo = source.GroupAbbrNo;
            Dest.Name = source.Name;
            Dest.SendGroup = source.SendGroup;
            // AbbrNoList gets a new list filled string by string. Adding to or removing from the
            // result list later does not affect the source list.
            Dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter.CAbbrNoList();
            foreach (String strParam in source.AbbrNoList)
            {
                Dest.AbbrNoList.Add(strParam);
            }
            Dest.Model = source.Model;

            // 閲覧権限
            Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;


            //Editflag
            Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            return Dest;
        }
    }
}
