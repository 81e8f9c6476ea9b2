/*
 * Converts V54 address book group entries into new V79 group entries, one at a time or as a whole
 * collection. The collection overload converts each entry in order without filtering. The
 * single-entry overload starts from SetDefault(true), copies the group number, name, send group,
 * member number list, model and reference-licence values field by field, and maps the edit flag
 * with CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
//BugNo.C1-0002 Add Start 2009/07/08
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Common;
//BugNo.C1-0002 Add End

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V54toV79.Address
{
    public class CGroupAbbr
    {
		#region Convert

        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr _Source in sourceList)
            {
                _Dest.Add(Convert(_Source));
            }

            return _Dest;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr _Dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CGroupAbbr();
            _Dest.SetDefault(true);

            _Dest.GroupAbbrNo = source.GroupAbbrNo;
            _Dest.Name = source.Name;
            _Dest.SendGroup = source.SendGroup;

            // The member list is rebuilt as a new V79 list rather than shared with the source,
            // copying each number string in order; the source list is enumerated through its
            // CollectionBase type.
            _Dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            foreach (string _No in (System.Collections.CollectionBase)source.AbbrNoList)
            {
                _Dest.AbbrNoList.Add(_No);
            }
            _Dest.Model = source.Model;
            // Unlike the abbreviation converter, which fixes two of them, all three
            // reference-licence values are taken from the source.
            _Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            _Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            //BugNo.C1-0002 Add Start 2009/07/08
            _Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            //BugNo.C1-0002 Add End

            return _Dest;
        } 
        #endregion
    }
}
