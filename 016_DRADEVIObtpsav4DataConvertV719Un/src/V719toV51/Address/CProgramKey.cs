/*
 * Converts V719 program-key entries into V51 ones, either singly or as a collection; the
 * collection overload converts each source entry in order and filters none out. Each entry is
 * created, given defaults by SetDefault(true), filled by CTransferByReflection in FieldToProp
 * mode, and finally given the edit flag mapped by CCommon.GetEditFlag, which overrides any value
 * the reflection copy wrote.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Address
{
    /// <summary>
    /// アドレス帳コンバートクラス。
    /// </summary>
    public class CProgramKey
    {
        #region 工事中

        /// <summary>
        /// アドレス帳用初回送信アドレスコンバート。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection collection = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey item in sourceList)
            {
                collection.Add(Convert(item));
            }
            return collection;
        }

        /// <summary>
        /// アドレス帳用初回送信アドレスコンバート。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey();
            dest.SetDefault(true);
            object target = dest;
            // Members that the reflection copy does not write keep the values SetDefault gave
            // them; the target alias exists because Transfer takes a ref object parameter.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV51.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
