// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using AppData = DRADEVIO.bt.psa.v4.DataObjectV64.Device;
using AppConstant = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Address
{
    /// <summary>
    /// []プロパティ相当品
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="sourceList">作成元のデータが格納されているリソース</param>
        /// <returns>CProgramKeyCollectionの作成</returns>
        public static AppData.Address.CProgramKeyCollection Convert(DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // Converts every program key entry in source order with no filtering, creating one new
            // destination object per entry.
            AppData.Address.CProgramKeyCollection destList = new AppData.Address.CProgramKeyCollection();

            foreach (DataObjectV719.Device.Address.CProgramKey cAbbr in sourceList)
            {
                destList.Add(Convert(cAbbr));
            }

            return destList;
        }

        /// <summary>
        /// Convertメソッド相当品
        /// </summary>
        /// <param name="source">項目がセットされているリソース</param>
        /// <returns>CProgramKeyの作成</returns>
        public static AppData.Address.CProgramKey Convert(DataObjectV719.Device.Address.CProgramKey source)
        {
            AppData.Address.CProgramKey dest = new AppData.Address.CProgramKey();
            // Defaults are applied before the reflection copy, so members the copy does not write
            // keep their default values.
            dest.SetDefault(true);

            //プロパティリフレクションによるデータ作成
            object destObject = dest;
            // Transfer's target parameter is a ref object, so dest is passed through an object
            // variable that refers to the same instance.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // 差分情報を格納する
            dest.EditFlag = UnityToUnity.V719toV64.Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag was assigned after the copy, so the mapped V6.4 value is the one returned.
            return dest;
        }
    }
}
