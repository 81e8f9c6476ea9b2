/// <summary>
///   CConvertDevice クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30
{
    /// <summary>
    ///   V23 ⇒ V30 デバイスデータ変換
    /// </summary>
    public class CConvertDevice
    {
        #region パブリック メソッド

        /// <summary>
        ///   デバイス ⇒ V30 デバイス変換
        /// </summary>
        /// <param name="_Device">変換前のデバイス</param>
        /// <returns>変換後のデバイス</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.CDevice DeviceToV30(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
        {
            // Delegates unchanged to the V30 library converter. This class only exposes it under
            // the V716 namespace.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
        }

        /// <summary>
        ///   デバイスデータ ⇒ V30 デバイスデータ変換
        /// </summary>
        /// <param name="source">変換前のデバイスデータ</param>
        /// <returns>変換後のデバイスデータ</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData DataDataToV30(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source)
        {
            // The device data conversion is done entirely by the V30 library, so any change in its
            // output comes from that library.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
        }

        #endregion
    }
}
