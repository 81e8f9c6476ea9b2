/*
 * Converts V79 program keys into V511s ones, one per source entry in the same order with no
 * filtering. Each entry is filled with defaults, then copied from source by CTransferByReflection
 * in FieldToProp mode. Last, its EditFlag is mapped through CCommon.GetEditFlag, which overrides
 * whatever the copy set.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Common;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Address
{
    /// <summary>
    /// 職責：ProgramKeyオブジェクトを変換します。
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCProgramKey9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="sourceList">変換元のオブジェクト</param>
        public static V511s.CProgramKeyCollection Convert(V79.CProgramKeyCollection sourceList)
        {
            V511s.CProgramKeyCollection retList = new V511s.CProgramKeyCollection();
            foreach (V79.CProgramKey source in sourceList)
            {
                retList.Add(CProgramKey.Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// 指定されたデータオブジェクトを、指定されたCProgramKey9-17オブジェクトに変換します。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <returns>変換後のオブジェクト</returns>
        public static V511s.CProgramKey Convert(V79.CProgramKey source)
        {
            V511s.CProgramKey ret = new V511s.CProgramKey();
            // Default設定
            ret.SetDefault(true);

            // 必要なコピー
            object objWork = ret;
            // Members the reflection copy does not reach keep the values SetDefault(true) gave
            // them.
            CTransferByReflection.Transfer(source, ref objWork, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグの変換
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }

    }
}
