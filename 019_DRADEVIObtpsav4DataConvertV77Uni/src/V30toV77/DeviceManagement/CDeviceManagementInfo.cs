/*
 * Makes sure a destination device-management backup object exists. ConvertItem creates one through
 * the ref parameter when dest is null, leaves a non-null dest as it is, and returns that same
 * object without reading source.
 */
using SourceType = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo;
using DestType = DRADEVIO.bt.psa.v4.BackupV77.MfpData.DeviceManagement.CBackupDeviceManagementInfo;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.DeviceManagement
{
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// [STATIC]機器管理ユーザーログイン情報クラスのオブジェクトを別の機器管理ユーザーログイン情報クラスのオブジェクトにコピーします
        /// </summary>
        /// <param name="source">srcの機器管理ユーザーログイン情報クラスのオブジェクト</param>
        /// <param name="dest">destの機器管理ユーザーログイン情報クラスのオブジェクト</param>
        public static DestType ConvertItem(SourceType source, ref DestType dest)
        {
            if (dest == null) dest = new DestType();

            return dest;
        }
    }
}
