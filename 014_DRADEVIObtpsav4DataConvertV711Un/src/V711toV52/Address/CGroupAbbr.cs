/*
 * Converts V711 group address-book entries into V52 ones, producing one output per input with no
 * filtering. Each entry starts as a defaulted object and is then filled field by field: number,
 * name, send group, a newly built list of member address numbers, model and the three
 * reference-licence values. The edit flag is mapped last.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Address
{
    /// <summary>
    /// グループアドレス帳情報の変換を行うクラス
    /// </summary>
    public class CGroupAbbr
    {
        #region パブリックメソッド
        /// <summary>
        /// 指定したオブジェクトのリストから新しくリストを作成し返す
        /// </summary>
        /// <param name="sourceList">元データのリスト</param>
        /// <returns>変換したリスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr _Item in sourceList)
            {
                _Result.Add(Convert(_Item));
            }

            return _Result;
        }

        /// <summary>
        /// 指定したオブジェクトから新しくオブジェクトを作成し返す
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr();
            // SetDefault runs before the copies so that members not assigned below keep their
            // default values.
            _Result.SetDefault(true);

            // グループアドレス帳番号
            _Result.GroupAbbrNo = source.GroupAbbrNo;
            //グループ名
            _Result.Name = source.Name;
            // 送信区分
            _Result.SendGroup = source.SendGroup;

            // 宛先リスト
            _Result.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.Parameter.CAbbrNoList();
            // Member address numbers are added to a new list in source order, so the output does
            // not share a list with the source. An empty source list gives an empty destination
            // list.
            foreach(string _No in source.AbbrNoList)
            {
                _Result.AbbrNoList.Add(_No);
            }
            //対象機種
            _Result.Model = source.Model;

            //参照権限
            _Result.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // Unlike CAbbr.ConvertItem, the source's licence mode and group are kept. The values
            // are written through the ReferLicence object already on _Result, which must be
            // non-null.
            _Result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _Result.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag goes through CCommon.GetEditFlag because the V711 and V52 flag types
            // differ.
            _Result.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Common.CCommon.GetEditFlag(source.EditFlag);
            return _Result;
        }
        #endregion
    }
}
