/*
 * Converts V6.5 program keys to V7.19 the same way as the reflection path for address entries. The
 * collection overload converts each entry in source order without filtering. The single-entry
 * overload applies SetDefault(true), copies values by reflection with PropToField into the new
 * object, and then sets EditFlag from CCommon.GetEditFlag, so the mapped flag is final.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Address
{
    /// <summary>
    /// class：CProgramKey
    /// </summary>
    public class CProgramKey
    {
        #region CollectionBase変換

        /// <summary>
        /// CProgramKeyCollectionを変換して返します
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection returnList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey sourceProgram in sourceList)
            {
                returnList.Add(Convert(sourceProgram));
            }
            return returnList;
        }

        /// <summary>
        /// プログラムキーを変換します。
        /// </summary>
        /// <param name="source">変換元のプログラムキー</param>
        /// <returns>変換後のプログラムキー</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey returnProgram = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            returnProgram.SetDefault(true);

            object transferTarget = returnProgram;
            // Members the transfer does not set keep the defaults from SetDefault, and
            // returnProgram, not transferTarget, is the object that gets returned.
            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.PropToField);
            returnProgram.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return returnProgram;
        }
        #endregion
    }
}
