/*
 * Turns V79 program key records into new V77 ones, singly or as a whole collection built in source
 * order. Each item starts from SetDefault(true), then gets its values by reflection and its edit
 * flag by mapping.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

using NewAddress = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using OldAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using OldAddressParam = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Address
{
    public class CProgramKey
    {
        // 配列の要素を新たに作成
        public static OldAddress.CProgramKeyCollection Convert(CProgramKeyCollection sourceList)
        {
            OldAddress.CProgramKeyCollection destList = new OldAddress.CProgramKeyCollection();
            foreach (NewAddress.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        // 配列の要素を新たに作成
        public static OldAddress.CProgramKey Convert(NewAddress.CProgramKey source)
        {
            OldAddress.CProgramKey dest = new OldAddress.CProgramKey();

            // 初期値で初期化
            dest.SetDefault(true);
            // テンプレートメソッドの代わりに反射でコピー
            object destObject = dest;
            // The code keeps using dest after this call, so only changes made to the object passed
            // in reach the result; a new object assigned to destObject would be lost.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the transfer so the mapped flag replaces whatever the copy left there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
