/*
 * Converts V719 CProgramKey entries into V67 ones. The list Convert maps every source entry, in
 * order and without filtering, through the single-entry Convert. That method starts from a
 * SetDefault(true) object and copies values with CTransferByReflection. It then overwrites
 * EditFlag with the flag CCommon.GetEditFlag maps from the source.
 */
using System;




using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV67.Address
{
    public class CProgramKey
    {

        public static DataObjectV67.Device.Address.CProgramKeyCollection Convert(DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV67.Device.Address.CProgramKeyCollection destList = new DataObjectV67.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV719.Device.Address.CProgramKey sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }  // foreach終了

            return destList;
        }

        /// <summary>
        /// 指定されたデータをDataflasherFomartに変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV67.Device.Address.CProgramKey Convert(DataObjectV719.Device.Address.CProgramKey source)
        {
            DataObjectV67.Device.Address.CProgramKey dest = new DataObjectV67.Device.Address.CProgramKey();
            dest.SetDefault(true);object obj = dest;
            // obj is an object-typed alias of dest so it can be passed by reference; the method
            // returns dest. EditFlag is set afterwards, so the mapped value replaces anything the
            // transfer copied.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

            //EditFlag反映変更 
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
