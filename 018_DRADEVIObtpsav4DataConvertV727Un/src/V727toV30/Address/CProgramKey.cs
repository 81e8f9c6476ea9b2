/*
 * Converts V727 program key data to V30 through an intermediate V31 model. Each Convert overload
 * calls the V727-to-V31 converter first and feeds its result to the V31-to-V30 converter. There is
 * one overload for a program key collection and one for a single key, and neither stores state.
 */
using System;

using V3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using V4 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30.Address
{
    /// <summary>
    /// プログラムキー変換クラス
    /// </summary>
    public class CProgramKey
    {
        #region Convert

        /// <summary>
        /// CProgramKeyCollection -> V3
        /// </summary>
        /// <param name="sourceList">変換元Obj</param>
        /// <returns>CProgramKeyCollection</returns>
        public static V3.CProgramKeyCollection Convert(V4.CProgramKeyCollection sourceList)
        {
            // The whole collection passes through both stages; this method does no per-item work
            // itself.
            return DataConvertV727.UnityToUnity.V31toV30.Address.CProgramKey.Convert(
                DataConvertV727.UnityToUnity.V727toV31.Address.CProgramKey.Convert(sourceList));
        }

        /// <summary>
        /// CProgramKey -> V3
        /// </summary>
        /// <param name="source">変換元Obj</param>
        /// <returns>CProgramKey</returns>
        public static V3.CProgramKey Convert(V4.CProgramKey source)
        {
            // A single key is converted from V727 to V31 and then from V31 to V30, and the V30
            // result is returned directly.
            return DataConvertV727.UnityToUnity.V31toV30.Address.CProgramKey.Convert(
                DataConvertV727.UnityToUnity.V727toV31.Address.CProgramKey.Convert(source));
        }

        #endregion
    }
}
