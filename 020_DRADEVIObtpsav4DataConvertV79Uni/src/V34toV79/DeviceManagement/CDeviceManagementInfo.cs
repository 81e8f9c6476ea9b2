/*
 * Produces the V79 backup device-management info object for a V34 one. A destination the caller
 * supplies is reused, a new one is created when none is given, and the same instance is returned.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity;
using DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using BackupV34 = DRADEVIO.bt.psa.v4.BackupV34;
using BackupV79 = DRADEVIO.bt.psa.v4.BackupV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.DeviceManagement
{
    /// <summary>
    /// 概要: 
    /// DeviceManagementInfo　バージョン変換を行います。
    /// 旧バージョンのオブジェクトを現行バージョンに変換します。
    /// </summary>
    /// <remarks></remarks>
    public class CDeviceManagementInfo
    {
        /// <summary>
        /// CBackupDeviceManagementInfo のバージョン変換を行います。
        /// </summary>
        /// <param name="source">変換元となるオブジェクトを指定します。</param>
        /// <param name="dest">変換後のオブジェクトを指定します。</param>
        /// <returns>変換後のオブジェクトのインスタンスを返します。</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo ConvertItem(
            DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo source,
            ref DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo dest)
        {
            // dest is passed by ref, so when it is null the new instance is also stored in the
            // caller's variable, and the return value and the argument refer to the same object.
            if (ReferenceEquals(dest, null))
            {
                dest = new DRADEVIO.bt.psa.v4.BackupV79.MfpData.DeviceManagement.CBackupDeviceManagementInfo();
            }

            // When a non-null dest is passed in, it comes back as the same reference it went in
            // as.
            return dest;
        }
    }
}
