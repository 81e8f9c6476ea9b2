/*
 * Converts V711 address groups to the V67 model. The collection overload builds a new list with
 * one converted group per source group, in order and without filtering. The single-group overload
 * starts from SetDefault(true) values, copies the number, name, send group, member address
 * numbers, model and reference licence, and maps the edit flag last.
 */
using System;
using CGroupAbbrFV4 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CGroupAbbr;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV67.Address
{
    public class CGroupAbbr
    {
        /// <summary>
        /// メソッド名：Convert
        /// 機　　　能：グループのコレクションを変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection dest = new CGroupAbbrCollection();
            foreach (DataObjectV711.Device.Address.CGroupAbbr data in sourceList)
            {
                dest.Add(Convert(data));
            }
            return dest;
        }

        /// <summary>
        /// メソッド名：Convert
        /// 機　　　能：グループ1件を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CGroupAbbrFV4 Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {
            CGroupAbbrFV4 dest = new CGroupAbbrFV4();
            dest.SetDefault(true);

            #region Convert

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new member list is built and each address number string is added in source order,
            // so the result does not share the source's list object.
            dest.AbbrNoList = new DataObjectV67.Device.Address.Parameter.CAbbrNoList();

            foreach (string AddressNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AddressNo);
            }

            dest.Model = source.Model;

            // Unlike the address entry conversion, all three reference licence values, group
            // number included, are copied from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            #endregion Convert

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
