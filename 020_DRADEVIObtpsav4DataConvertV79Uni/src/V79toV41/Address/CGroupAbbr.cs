/*
 * Converts V79 group address entries into V41 ones, one new destination object per source entry,
 * in source order. Each entry gets defaults first, then its number, name, send group, member
 * number list, model and refer-licence values copied explicitly, and finally its converted edit
 * flag.
 */
using System;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.Address
{
    public class CGroupAbbr
    {

        #region ConvertItem



        /// <summary>
        /// v4→v4のConvert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            //v4前バージョンのRetVal
            DataObjectV41.Device.Address.CGroupAbbrCollection objRetVal = new DataObjectV41.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr objSource in sourceList)
            {
                objRetVal.Add(Convert(objSource));
            }

            return objRetVal;
        }




        /// <summary>
        /// v4→v4のConveret
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            //v4
            DataObjectV41.Device.Address.CGroupAbbr dest = new DataObjectV41.Device.Address.CGroupAbbr();
            
            // SetDefault runs first so members not assigned below keep their default values.
            dest.SetDefault(true);
            
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // The member list is rebuilt as a new CAbbrNoList and filled string by string, so it
            // keeps the source order and any duplicates; an empty source list gives an empty one.
            dest.AbbrNoList = new DataObjectV41.Device.Address.Parameter.CAbbrNoList();

            foreach (string objAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(objAbbrNo);
            }

            dest.Model = source.Model;
            // Unlike the single-entry CAbbr conversion, all three refer-licence values are taken
            // from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //更新フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }



        #endregion ConvertItem
    }
}
