/*
 * Converts V70 group abbreviation entries into V711 entries, either one at a time or for a whole
 * collection in source order with no filtering. Each item starts from SetDefault(true), then has
 * its members copied one by one, and its edit flag is mapped last.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Common;
using PSA_D = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using PSA_S = DRADEVIO.bt.psa.v4.DataObjectV70.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// CGroupAbbrCollection 全体変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static PSA_D.Address.CGroupAbbrCollection Convert(PSA_S.Address.CGroupAbbrCollection sourceList)
        {
            //変換先用CGroupAbbrCollection
            PSA_D.Address.CGroupAbbrCollection destList = new PSA_D.Address.CGroupAbbrCollection();
            foreach (PSA_S.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CGroupAbbr単体変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static PSA_D.Address.CGroupAbbr Convert(PSA_S.Address.CGroupAbbr source)
        {
            PSA_D.Address.CGroupAbbr dest = new PSA_D.Address.CGroupAbbr();
            //デフォルト値をセット
            dest.SetDefault(true);
            
            // Unlike the abbreviation converter, the ReferLicence values below come straight from
            // the source rather than being fixed. dest.ReferLicence is written into but not
            // created here, so it must already exist after SetDefault.
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces whatever default the destination held, and each abbreviation
            // number string is added in source order, duplicates included.
            dest.AbbrNoList = new PSA_D.Address.Parameter.CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }
            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //変更点
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }

}
