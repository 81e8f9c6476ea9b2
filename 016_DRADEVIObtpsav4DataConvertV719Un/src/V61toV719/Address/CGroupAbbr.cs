// Written from the V61toV77 copy of this class in DataConvertV77 (019), read as V7.19.
using System;

using V61 = DRADEVIO.bt.psa.v4.DataObjectV61;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.Address
{
	/// <summary>
	/// アドレス帳登録の変換を行います
	/// V61更新分 v4.1.26033.20078
	/// </summary>
	public class CGroupAbbr
	{
		//===============================================
		// V61更新分
		//===============================================

        /// <summary>
        /// Listで受け取ってListで帰す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CGroupAbbrCollection Convert(V61.Device.Address.CGroupAbbrCollection sourceList)
        {
			// Builds a fresh V719 collection with one converted entry per source entry, kept in
			// source order. An empty source gives an empty collection.
			V719.Device.Address.CGroupAbbrCollection list = new V719.Device.Address.CGroupAbbrCollection();
            foreach (V61.Device.Address.CGroupAbbr item in sourceList)
            {
	            list.Add(Convert(item));
            }
            return list;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Device.Address.CGroupAbbr Convert(V61.Device.Address.CGroupAbbr source)
        {
	        // SetDefault(true) runs before any copy, so every V719 property not assigned below
	        // keeps the value it sets.
	        var dest = new V719.Device.Address.CGroupAbbr();
			dest.SetDefault(true);
			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;
			// A new list is filled string by string, so the result does not share the source's
			// list object.
			dest.AbbrNoList = new V719.Device.Address.Parameter.CAbbrNoList();
			foreach (string abbrNo in source.AbbrNoList)
			{
				dest.AbbrNoList.Add(abbrNo);
			}

			dest.Model = source.Model;
			// The three licence fields are written into the ReferLicence object that dest already
			// holds; that object is not replaced.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// GetEditFlag maps each V61 flag to the V719 flag of the same name. Any value it does
			// not list becomes the V719 enum's default.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
		}
	}
}
