/*
 * Converts V79 group address entries into V51 ones, singly or as a whole collection kept in source
 * order, with no entry filtered out. Each destination is constructed and passed through
 * SetDefault(true). It is then given the group number, name, send group, member number list,
 * model, reference-permission values and the mapped edit flag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.Address
{
    /// <summary>
    /// アドレス帳データ変換クラス。
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// アドレス帳データクラスのコレクションに変換します。  
        /// </summary>
        /// <param name="sourceList">アドレス帳の元データ。</param>
        /// <returns>アドレス帳データクラスのコレクション。</returns>
        /// <remarks>V79からV51のアドレス帳クラスのコレクションへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection Convert
            (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection destList
                = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr cSource in sourceList)
            {
                destList.Add(Convert(cSource));
            }

            return destList;
        }


        /// <summary>
        /// アドレス帳データクラスに変換します。  
        /// </summary>
        /// <param name="source">アドレス帳の元データ。</param>
        /// <returns>アドレス帳データクラス。</returns>
        /// <remarks>V79からV51のアドレス帳クラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr Convert
            (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr dest
                    = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new member list is created and filled string by string, so the destination does
            // not share the source's list object, and it keeps the source's order and any
            // duplicates.
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CAbbrNoList();

            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }

            dest.Model = source.Model;
            // ReferLicence is written into, not replaced, so it must already exist on the
            // destination after construction and SetDefault; unlike CAbbr.ConvertItem, all three
            // values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence; 

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
