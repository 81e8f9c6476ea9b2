/*
 * Converts V55 group-abbreviation entries into V719 ones for upload. The list overload converts
 * each entry in order with no filter. The item overload resets a new entry to defaults. It then
 * copies number, name, send group, model, member address numbers and all three refer-licence
 * fields explicitly, and maps the edit flag last.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using CDateV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr;
using CDateV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr;
using CCollectionV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection;
using CCollectionV719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V55toV719.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// アップロード時のデータ変換
        /// </summary>
        /// <param name="sourceList">転送元</param>
        /// <returns />
        public static CCollectionV719 Convert(CCollectionV55 sourceList)
        {
            // An empty source gives an empty list and a null source throws at the foreach.
            CCollectionV719 destList = new CCollectionV719();

            foreach (DataObjectV55.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }


        /// <summary>
        /// アップロード時の1行分のデータ変換
        /// </summary>
        /// <param name="source">転送元</param>
        /// <returns />
        public static CDateV719 Convert(CDateV55 source)
        {
            CDateV719 dest = new CDateV719();

            //V40固有の領域に属するメンバー変数
            dest.SetDefault(true); //方言変数等をクリア

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // AbbrNoList is a new list filled one string at a time, keeping source order; a null
            // source list throws.
            dest.AbbrNoList = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach (String strOne in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strOne);
            }

            dest.Model = source.Model;
            // Here all refer-licence values come from the source, and dest.ReferLicence must be
            // non-null after SetDefault for these writes.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; 
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
