using System;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using v32 = DRADEVIO.bt.psa.v3.DataObjectV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Common
{
    /// <summary>
    /// Helpers shared by the older-to-newer conversion classes.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// 編集フラグの拡張
        /// </summary>
        /// <param name="objEditFlag">編集フラグ</param>
        /// <returns>編集フラグ</returns>
        public static v711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v32.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case v32.Device.Common.CEnumDefine.EEditFlag.None:
                    return v711.Device.Common.CEnumDefine.EEditFlag.None;

                case v32.Device.Common.CEnumDefine.EEditFlag.Add:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Add;

                case v32.Device.Common.CEnumDefine.EEditFlag.ReferWithEdit:
                    return v711.Device.Common.CEnumDefine.EEditFlag.ReferWithEdit;

                case v32.Device.Common.CEnumDefine.EEditFlag.Edit:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Edit;

                case v32.Device.Common.CEnumDefine.EEditFlag.ReferNoEdit:
                    return v711.Device.Common.CEnumDefine.EEditFlag.ReferNoEdit;

                case v32.Device.Common.CEnumDefine.EEditFlag.Delete:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Delete;

                case v32.Device.Common.CEnumDefine.EEditFlag.Unknown:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Unknown;

                // Any flag value not listed maps to Edit, so an unrecognised older value is
                // treated as a change to write.
                default:
                    return v711.Device.Common.CEnumDefine.EEditFlag.Edit;

            }

        }
        /// <summary>
        /// An empty string reads as false; any other text must be "true" or "false" in any case, or
        /// Convert.ToBoolean throws, and null yields false.
        /// </summary>
        public static bool ChengeBoolean(String strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return Convert.ToBoolean(strParam);
            }

        }
    }
}
