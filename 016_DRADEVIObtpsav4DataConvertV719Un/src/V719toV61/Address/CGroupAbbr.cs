/*
 * Converts V719 group address-book entries to V61 one by one, in enumeration order, keeping every
 * entry. Each destination starts from SetDefault(true). The number, name, send type, member number
 * list, model and access-rights fields are then copied, and the edit flag is mapped last through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Address
{
    /// <summary>
    /// グループアドレス帳を変換する。（V719→V61）
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ宛先アドレス帳と使用可能宛先番号を変換する。
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return (destList);
        }

        /// <summary>
        /// グループアドレス帳を変換する
        /// </summary>
        /// <param name="source">変換元アドレス帳</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr();

            //デフォルト値設定
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;  //グループ宛先アドレス帳番号
            dest.Name = source.Name;　    //名称
            dest.SendGroup = source.SendGroup;   //送信種別
            //グループアドレス帳のグループ内宛先アドレス帳番号リスト
            dest.AbbrNoList = new CAbbrNoList();
            // The member list is a new CAbbrNoList filled with each number string in order, so
            // later additions or removals in the V719 list do not show in the V61 one.
            foreach (string abbr in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbr);
            }
            dest.Model = source.Model;//個人グループ・客先グループ(絞込用)
            // ReferLicence itself is not replaced, so it must already exist after
            // SetDefault(true). All three of its fields come from the source, whereas
            // CAbbr.ConvertItem fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;//参照グループ番号
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;//参照権限レベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence; //参照グループ番号/権限レベルの使用状況

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Common.CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }
    }
}
