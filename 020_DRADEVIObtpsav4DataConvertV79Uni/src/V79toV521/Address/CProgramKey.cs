/*
 * Converts V79 program-key entries into V521 ones. The list overload converts each entry in source
 * order with no filtering. The entry overload resets a new destination to defaults and copies the
 * source's fields into its properties through CTransferByReflection. It then maps the edit flag
 * through Common.CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using types = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using r_type = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using kind = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

using v52_types = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address;
using v52_r_type = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter;
using v52_kind = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address
{
    /// <summary>
    /// プログラムフックア情報クラスDataObject変換オーバーライド
    /// </summary>
    public class CProgramKey
    {
        #region Convert

        /// <summary>
        /// プログラムフックア情報リストを変換する
        /// </summary>
        /// <param name="sourceList">プログラムフックア情報リスト（変換前）</param>
        /// <returns>プログラムフックア情報リスト（変換後）</returns>
        public static v52_types.CProgramKeyCollection Convert(types.CProgramKeyCollection sourceList)
        {
            v52_types.CProgramKeyCollection dstList = new v52_types.CProgramKeyCollection();
            
            foreach (types.CProgramKey source in sourceList)
            {
                dstList.Add(Convert(source));
            }
            return dstList;
        }
        
        /// <summary>
        /// プログラムフックア情報を変換する
        /// </summary>
        /// <param name="source">プログラムフックア情報（変換前）</param>
        /// <returns>変換後のプログラムフックア情報</returns>
        public static v52_types.CProgramKey Convert(types.CProgramKey source)
        {
            v52_types.CProgramKey dest = new v52_types.CProgramKey();
            // Defaults are set before the reflection copy, so destination properties that the copy
            // does not fill keep their default values.
            dest.SetDefault(true);
            // Transfer takes its destination as a ref object, so the entry is passed through an
            // object variable that refers to the same instance.
            object destAsObj = dest as object;
            CTransferByReflection.Transfer(source, ref destAsObj, CTransferByReflection.CopyMethod.FieldToProp);
            // Assigning the edit flag after Transfer makes the mapped flag override anything the
            // reflection copy wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion Convert

    }
}
