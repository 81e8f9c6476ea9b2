/*
 * Converts program key entries from version 79 to version 322 objects, each onto a new defaulted
 * destination. The values are copied by reflection through CTransferByReflection, and then the
 * edit flag is mapped.
 */
using System;

using v4D= DRADEVIO.bt.psa.v4.DataObjectV79;
using v3D= DRADEVIO.bt.psa.v4.DataObjectV322;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.Address
{
    public class CProgramKey
    {
        public static v3D.Device.Address.CProgramKeyCollection Convert(v4D.Device.Address.CProgramKeyCollection sourceList)
        {
            v3D.Device.Address.CProgramKeyCollection ret = new v3D.Device.Address.CProgramKeyCollection();

            foreach (v4D.Device.Address.CProgramKey source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }
        public static v3D.Device.Address.CProgramKey Convert(v4D.Device.Address.CProgramKey source)
        {
            v3D.Device.Address.CProgramKey dest = new v3D.Device.Address.CProgramKey();

            #region [デフォルトデータ設定]
            dest.SetDefault(true);
            #endregion

            #region 共有
            //ここは絶対に修正しないように！！
            object tmpDest = dest;
            // Transfer takes its target as ref object, so dest goes through tmpDest; the edit flag
            // is set afterwards, so the mapped value replaces whatever the copy wrote.
            CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion

            return dest;
        }
    }
}
